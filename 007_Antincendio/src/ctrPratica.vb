' A user control for filling in a case one section at a time: a tree on the left lists the
' sections, and a fill panel on the right shows one section editor. Editors are created on first
' use and cached per activity and section code. Whichever editor is Visible counts as the current
' one. Moving to another node, with the buttons or with PageDown/PageUp, first validates and saves
' that editor through CambiaSelezione, and the move is cancelled if validation fails. Saving
' section "0" also writes the case, updates the section list and refreshes the tree. Stampa merges
' every section into one printable document, and F1 or a click on the title opens the regulation
' page for the shown section.
Imports LOGICAL_ControlliBase
Imports LOGICAL_ControlliBase.Controlli

Imports LOGICAL_Strumenti.Utility

Imports TERMOLOG

Imports TERMOLOG.Archivi.Antincendio

Imports TERMOLOG.Archivi

Imports TERMOLOG.Archivi.Antincendio.Helper

''' <summary>
''' HaModifiche, Controlla and Registra all act on the cached editors whose Visible flag is set.
''' MostraSelezione and CambiaSelezione are the only places that turn that flag on or off during
''' navigation.
''' </summary>
Public Class ctrPratica
    Inherits LogicalUserControl

    Sub New()

        InitializeComponent()

        Me.RegistraModifiche = False

    End Sub

    ''' <summary>
    ''' One tooltip object serves the title label and both navigation buttons.
    ''' </summary>
    Private Tip As LOGICAL_ControlliBase.Controlli.LogicalToolTip
    ''' <summary>
    ''' The tree is created in Init_Controllo rather than by the designer. It is declared WithEvents
    ''' so the SelectedNodeChanging and SelectedNodeChanged handlers below can bind to it.
    ''' </summary>
    Private WithEvents treeProtocollo As ctrTreePratica
    ''' <summary>
    ''' Keys have the form "activity|code", e.g. activity 3 with code "0" gives "3|0". Entries are
    ''' never removed, so a case with another activity adds its own set of editors.
    ''' </summary>
    Private DictControlliSezione As New Dictionary(Of String, ctrCompilazioneBase)

    ''' <summary>
    ''' Codice della sezione
    ''' </summary>
    ''' <param name="codice"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Default ReadOnly Property ctrSezione(ByVal codice As String) As ctrCompilazioneBase
        Get
            ' The activity is part of the key, so the same section code under two activities maps
            ' to two separate editors. For example, activity 2 with code "4.1" gives "2|4.1".
            Dim key As String = String.Format("{0}|{1}", CInt(clPratica.Archivio.Pratica.Attivita), codice)

            If (DictControlliSezione.ContainsKey(key)) Then

                Return DictControlliSezione.Item(key)

            Else

                ' On a cache miss the factory builds the editor for this activity and code. A
                ' Nothing result is not cached, so the factory is asked again on the next lookup,
                ' and callers must handle Nothing.
                Dim ctr As ctrCompilazioneBase = ctrCompilazioneBase.GetCtrCompilazioneSezione(clPratica.Archivio.Pratica.Attivita, codice)

                If (Not ctr Is Nothing) Then

                    DictControlliSezione.Add(key, ctr)

                    ' The editor is added hidden; it appears only when MostraSelezione or
                    ' CambiaSelezione makes it visible.
                    Me.AddControl(ctr)

                    ' For section "0", an important change only validates and saves that section.
                    ' For any other section, the handler also calls RegistraPratica afterwards.
                    If (codice = "0") Then

                        AddHandler ctr.ModificaImportante, AddressOf Sezione0_ModificaImportante

                    Else

                        AddHandler ctr.ModificaImportante, AddressOf Sezione_ModificaImportante

                    End If

                End If

                Return ctr

            End If
        End Get
    End Property

    Public Overrides ReadOnly Property HaModifiche() As Boolean

        Get

            ' The panel stays hidden until ReLoad runs, so before the first load no changes are
            ' reported.
            If (PanelControlli.Visible = False) Then Return False

            Dim Valori As Dictionary(Of String, ctrCompilazioneBase).ValueCollection = DictControlliSezione.Values

            For Each Sezione As ctrCompilazioneBase In Valori

                If (Sezione.Visible = False) Then Continue For

                ' Only the first visible editor decides the result. The loop returns on it, and
                ' hidden editors are skipped even if they hold edits.
                Return Sezione.HaModifiche

            Next

            Return False

        End Get

    End Property

#Region " Procedure del controllo "

    ''' <summary>
    ''' Layout is suspended so that docking is computed only once. BringToFront places the new
    ''' editor above the ones already in the panel.
    ''' </summary>
    Private Sub AddControl(ByVal ctr As LogicalUserControl)

        Me.PanelControlli.SuspendLayout()

        ctr.Visible = False

        Me.PanelControlli.Controls.Add(ctr)

        ctr.Dock = DockStyle.Fill

        ctr.BringToFront()

        Me.PanelControlli.ResumeLayout()

    End Sub

    ''' <summary>
    ''' The node name is just the id converted to text, e.g. 12 becomes "12". GetIDNodo converts it
    ''' back.
    ''' </summary>
    Friend Shared Function CreaNomeNodo(ByVal id As Integer) As String

        Return id

    End Function

    ''' <summary>
    ''' The name is converted back to an integer, so a non-numeric name would throw here. Id 0 is
    ''' routed to the section "0" editor by the callers.
    ''' </summary>
    Friend Shared Function GetIDNodo(ByVal n As DevComponents.AdvTree.Node) As Integer

        Return n.Name

    End Function

    Protected Overrides Sub Init_Controllo()

        MyBase.Init_Controllo()

        'Inizializzo il tooltip
        Me.Tip = New LOGICAL_ControlliBase.Controlli.LogicalToolTip()

        ' The panel is shown only by ReLoad. Until then HaModifiche returns False.
        Me.PanelControlli.Visible = False

        Me.PanelControlli.MinimumSize = New Size(500, 100)

        'Label titolo
        Me.lblTitolo.Font = New Font(LOGICAL_Strumenti.clGlobal.Font.Swis_Lt_BT, 20)
        Me.lblTitolo.FontBold = True
        Me.lblTitolo.TextLineAlignment = StringAlignment.Center
        Me.lblTitolo.TextAlignment = StringAlignment.Near
        Me.lblTitolo.WordWrap = True
        Me.lblTitolo.PaddingLeft = 15
        Me.lblTitolo.PaddingRight = 15
        Me.lblTitolo.Height = 50
        Me.lblTitolo.BackColor = Strumenti.CostantiColori.VERDE_CHIARISSIMO
        Me.lblTitolo.Image = LOGICAL_Strumenti.clGlobal.Immagini.Programma_TIP
        Me.lblTitolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        Me.lblTitolo.ImageTextSpacing = 10

        ' A hand cursor is used because clicking the title opens the regulation page through
        ' lblTitolo_MouseClick.
        Me.lblTitolo.Cursor = Cursors.Hand
        Me.Tip.SetToolTip(Me.lblTitolo, "Clicca per consultare la normativa")

        Me.LineTitoloTop.ForeColor = LOGICAL_Strumenti.clGlobal.Colori.BORDER
        Me.LineTitoloTop.Height = 1

        Me.LineTitoloBottom.ForeColor = LOGICAL_Strumenti.clGlobal.Colori.BORDER
        Me.LineTitoloBottom.Height = 1

        Me.tblPulsanti.BackColor = Strumenti.CostantiColori.GRIGIO_CHIARISSIMO

        Me.LinePulsanti.ForeColor = LOGICAL_Strumenti.clGlobal.Colori.BORDER

        Me.btnAvanti.Margin = New Padding(3, 3, 20, 3)
        ' btnAvanti gets a 20-pixel right margin before the shared styling is applied.
        Me.Init_Button(Me.btnAvanti, "Vai alla prossima sezione da compilare")

        Me.Init_Button(Me.btnIndietro, "Torna alla sezione precedente")

        'Creo il controllo tree e lo inserisco nella form
        Me.treeProtocollo = New ctrTreePratica()

        Me.treeProtocollo.Visible = False

        Me.Controls.Add(Me.treeProtocollo)
        Me.treeProtocollo.Dock = DockStyle.Left
        Me.treeProtocollo.Width = 400
        Me.treeProtocollo.BringToFront()

        Me.LineAlbero.Visible = False
        Me.LineAlbero.ForeColor = Strumenti.CostantiColori.VERDE_91CD87
        Me.LineAlbero.VerticalLine = True
        Me.LineAlbero.Thickness = 2
        Me.LineAlbero.Width = 2
        Me.LineAlbero.Dock = DockStyle.Left
        Me.LineAlbero.BringToFront()

        ' The tree, the line and the panel are brought to front in this order, so WinForms docks
        ' the tree first, the line beside it, and the panel across the remaining space.
        Me.PanelControlli.Dock = DockStyle.Fill
        Me.PanelControlli.BringToFront()

    End Sub

    Private Sub Init_Button(ByRef btn As Button, ByVal tooltip As String)

        btn.Font = Strumenti.clFont.FontStandard(14, False)
        btn.FlatStyle = FlatStyle.Flat
        btn.UseVisualStyleBackColor = False
        btn.BackColor = Strumenti.CostantiColori.VERDE_91CD87
        btn.ForeColor = Color.White
        btn.FlatAppearance.MouseOverBackColor = Strumenti.CostantiColori.VERDE_CHIARO
        btn.FlatAppearance.MouseDownBackColor = btn.FlatAppearance.MouseOverBackColor
        btn.FlatAppearance.BorderSize = 1
        ' With the border colour equal to the fill colour, the border does not show against the
        ' button.
        btn.FlatAppearance.BorderColor = btn.BackColor

        Me.Tip.SetToolTip(btn, tooltip)

    End Sub

    ''' <summary>
    ''' The case and its sections are reread before the tree reselects its node. Any section shown
    ''' again therefore works on the stored data.
    ''' </summary>
    Public Overrides Sub New_Load_Soft()

        clPratica.Archivio.Pratica.ReadFromDB(False)

        clPratica.Archivio.Sezioni.ReadFromDB()

        Me.treeProtocollo.RiselezionaNodo()

        Me.Cursor = Cursors.Default

    End Sub

    Protected Overrides Sub ReLoad()

        MyBase.ReLoad()

        Me.SuspendLayout()

        ' The tree, the line and the panel become visible in a single layout pass.
        Me.treeProtocollo.Visible = True

        Me.LineAlbero.Visible = True

        Me.PanelControlli.Visible = True

        Me.ResumeLayout()

        ' A new case's tree: no section page of the former case stays shown (its key may name the other activity).
        For Each Sezione As ctrCompilazioneBase In DictControlliSezione.Values
            Sezione.Visible = False
        Next

        ' The editors are hidden before the tree loads. A selection raised while loading therefore
        ' shows only the newly chosen editor.
        Me.treeProtocollo.New_Load(False)

    End Sub

    ''' <summary>
    ''' Only the first visible editor is validated. If no editor is visible, the base check decides.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean

        Dim Valori As Dictionary(Of String, ctrCompilazioneBase).ValueCollection = DictControlliSezione.Values

        For Each Sezione As ctrCompilazioneBase In Valori

            If (Sezione.Visible = False) Then Continue For

            Return Sezione.Controlla()

        Next

        Return MyBase.Controlla()

    End Function

    Public Overrides Sub Registra()

        For Each Sezione As KeyValuePair(Of String, ctrCompilazioneBase) In DictControlliSezione

            If (Sezione.Value.Visible = False) Then Continue For

            ' Every visible editor is saved, not only the first one.
            Sezione.Value.Registra()

            ' Only the section "0" key of the current activity triggers RegistraPratica. With
            ' activity 2, that key is "2|0".
            If (Sezione.Key = String.Format("{0}|{1}", CInt(clPratica.Archivio.Pratica.Attivita), "0")) Then Me.RegistraPratica()

        Next

        MyBase.Registra()

        ' After saving, the tree reselects its node so the display matches the saved state.
        Me.treeProtocollo.RiselezionaNodo()

    End Sub

    Private Sub RegistraPratica()

        ' Any failing step is skipped and the next one still runs. This guarantees the wait cursor
        ' is switched off at the end.
        On Error Resume Next

        Me.UseWaitCursor = True

        clPratica.Archivio.Pratica.WriteOnDB()

        ' The case is written first. The section list is then updated from the activity and the
        ' case's CompilazioneSezione, written back, and the tree nodes are refreshed.
        HelperAntincendio.AbilitaSezioni(clPratica.Archivio.Pratica.Attivita, _
            clPratica.Archivio.Pratica.CompilazioneSezione, clPratica.Archivio.Sezioni)

        clPratica.Archivio.Sezioni.WriteOnDB(Nothing)

        Me.treeProtocollo.AggiornaNodi()

        Me.UseWaitCursor = False

    End Sub

    Private Sub RidimensionaTitolo()

        If (String.IsNullOrEmpty(Me.lblTitolo.Text)) Then

            Me.lblTitolo.Height = 50

        Else

            ' The text is measured with the label width minus 100, leaving room for the image, the
            ' spacing and the padding. A measured height of 60 gives a label 70 high.
            Dim Height As Integer = _
                LOGICAL_Strumenti.Utility.Stringhe.Height(Me.lblTitolo.Text, Me.lblTitolo.Font, Me.lblTitolo.Width - 100, Nothing)

            Me.lblTitolo.Height = Height + 10

        End If

    End Sub

    ''' <summary>
    ''' Called after the selection has changed. The title is set first, then the matching editor is
    ''' loaded, shown and focused. Tag keeps the regulation page for MostraDecreto. Exceptions are
    ''' logged, not raised.
    ''' </summary>
    Private Sub MostraSelezione(ByVal n As DevComponents.AdvTree.Node)

        If (n Is Nothing) Then Exit Sub

        Try

            Me.lblTitolo.Text = n.Text

            Me.RidimensionaTitolo()

            Dim id As Integer = GetIDNodo(n)

            If id = 0 Then

                Dim cSezione As ctrCompilazioneBase = Me.ctrSezione("0")

                cSezione.Visible = True
                ' Section "0" is loaded from the case's CompilazioneSezione rather than from an
                ' entry of the section list.
                cSezione.New_Load(clPratica.Archivio.Pratica.CompilazioneSezione)
                cSezione.Focus()

                Me.lblTitolo.Tag = HelperAntincendio.PaginaDMSezione(clPratica.Archivio.Pratica.Attivita, "0")

            Else

                ' A node without compilation shows no editor. Its title is still shown.
                If (clPratica.Archivio.Sezioni.HaCompilazione(id) = False) Then Exit Sub

                Dim sez As Sezione = clPratica.Archivio.Sezioni.Find(id)

                Dim cSezione As ctrCompilazioneBase = Me.ctrSezione(sez.Codice)

                If (cSezione Is Nothing) Then Exit Sub

                cSezione.Visible = True
                cSezione.New_Load(sez)
                cSezione.Focus()

                Me.lblTitolo.Tag = HelperAntincendio.PaginaDMSezione(clPratica.Archivio.Pratica.Attivita, sez.Codice)

            End If

        Catch ex As Exception

            Strumenti.LogWriter.Log.WriteException(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Returns whether the target node can be selected. Null and id 0 are always selectable. A node
    ''' with children is expanded on a click, or collapsed when it is already open and has no
    ''' compilation. For example, a parent without compilation opens on the first click and closes
    ''' on the second, and neither click selects it.
    ''' </summary>
    Private Function SelezioneSelezionabile(ByVal n As DevComponents.AdvTree.Node) As Boolean

        If (n Is Nothing) Then Return True

        Dim id As Integer = GetIDNodo(n)

        If id = 0 Then Return True

        Dim hacompilazione As Boolean = clPratica.Archivio.Sezioni.HaCompilazione(id)

        'se il nodo ha figli impedisco la selezione espandendolo
        If (n.Nodes.Count > 0) Then

            'setto il nodo non selezionable per evitare loop infinito attivato dall'evento interno
            n.Selectable = False

            'se il nodo è già espanso lo chiudo, altrimenti potrei non avere il documento da visualizzare
            If (n.Expanded) Then

                If (hacompilazione = False) Then n.Collapse()

            Else

                n.Expand()

            End If

            n.Selectable = True

        End If

        Return hacompilazione

    End Function

    ''' <summary>
    ''' Leaves node n, and hides its editor when nascondi is True. If the editor has changes, or
    ''' nascondi is False, it is validated. An invalid editor returns False, so the caller cancels
    ''' the move. A valid one is saved. Returns True when there is nothing to save or no editor.
    ''' </summary>
    Private Function CambiaSelezione(ByVal n As DevComponents.AdvTree.Node, ByVal nascondi As Boolean) As Boolean

        Dim id As Integer = GetIDNodo(n)

        If id = 0 Then

            Dim ctrSezione As ctrCompilazioneBase = Me.ctrSezione("0")

            If (ctrSezione Is Nothing) Then Return True

            If (ctrSezione.HaModifiche = True) OrElse (nascondi = False) Then

                'se ho modifiche o non sto nascondendo la form devo sempre controllarne la validità
                If (ctrSezione.Controlla() = True) Then

                    ctrSezione.Registra()

                    ' Saving section "0" also writes the case and updates the section list.
                    Me.RegistraPratica()

                Else

                    Return False

                End If

            End If

            ctrSezione.Visible = Not nascondi

        Else

            If clPratica.Archivio.Sezioni.HaCompilazione(id) = False Then Return True

            Dim sez As Sezione = clPratica.Archivio.Sezioni.Find(id)

            Dim ctrSezione As ctrCompilazioneBase = Me.ctrSezione(sez.Codice)

            If (ctrSezione Is Nothing) Then Return True

            If (ctrSezione.HaModifiche = True) OrElse (nascondi = False) Then

                'se ho modifiche o non sto nascondendo la form devo sempre controllarne la validità
                If (ctrSezione.Controlla() = True) Then

                    ctrSezione.Registra()

                    If sez.Livello > 1 Then

                        ' Sections below the first level reread the list before the node refresh.
                        ' The refresh then reads the list as stored after the save.
                        clPratica.Archivio.Sezioni.ReadFromDB()

                    End If

                    Me.treeProtocollo.AggiornaNodo(n, True)

                Else

                    Return False

                End If

            End If

            ' When nascondi is False the editor stays visible. This is how MoveNext and MovePrev
            ' validate and save without hiding it.
            ctrSezione.Visible = Not nascondi

        End If

        Return True

    End Function

    ''' <summary>
    ''' Errors are swallowed here. The tree moves on only after the current section has been
    ''' validated and saved.
    ''' </summary>
    Private Sub MoveNext()

        On Error Resume Next

        If (Not Me.CambiaSelezione(Me.treeProtocollo.SelectedNode, False)) Then

            Exit Sub

        End If

        Me.treeProtocollo.MoveNext()

    End Sub

    ''' <summary>
    ''' Uses the same gate as MoveNext before asking the tree for the previous node.
    ''' </summary>
    Private Sub MovePrev()

        If (Not Me.CambiaSelezione(Me.treeProtocollo.SelectedNode, False)) Then

            Exit Sub

        End If

        Me.treeProtocollo.MovePrev()

    End Sub

    ''' <summary>
    ''' Builds the report: one file per section, merged into a single .doc, then copied to a
    ''' temporary name and opened. The cursor is reset in Finally whatever happens.
    ''' </summary>
    Public Sub Stampa()

        Try

            If ctrPreStampa.MostraInForm() <> Windows.Forms.DialogResult.OK Then Exit Sub

            clPratica.Archivio.Sezioni.ReadFromDB()

            Me.Cursor = Cursors.WaitCursor

            Dim AttachmentList As New List(Of String)

            Using LockForm As New RensaTra.frmStatusX(True, False)

                LockForm.Text = "Stampa relazione tecnica antincendio"
                ' The progress maximum is the number of first-level sections plus one. For
                ' example, 8 such sections give 9.
                LockForm.Maximum = (From x In clPratica.Archivio.Sezioni Where x.Livello = 1).Count + 1
                LockForm.Value = 0

                LockForm.Refresh()
                LockForm.Show(Me)

                ' DoEvents lets the status form paint before the long compile runs.
                Application.DoEvents()

                AttachmentList = Antincendio.LoggerAntincendio.CompilaAttività(clPratica.Archivio.Pratica.Attivita, LockForm)

                LockForm.Close()

            End Using

            'documento generale
            Dim docNameGen As String = IO.Path.Combine(Strumenti.Programma.Folder_Temp_Stampe(archivi.ClGlobal.folderTemp), "Pratica antincendio.doc")
            Using txt As New TXTextControl.TextControl

                ' The control is never placed on a form, so CreateControl makes its handle before
                ' documents are loaded into it.
                txt.CreateControl()

                'importo tutte le pagine di ciascun documento nella destinazione definitiva
                'attachmentlist e la lista dei documenti da attaccare, comprese le immagini
                StampaGenerica.CaricaListaDocsNelTxt_conSEZIONI(txt, AttachmentList, Nothing)

                StampaGenerica.RimuoviPagineVuote(txt)

                StampaGenerica.SalvaDOC(txt, docNameGen)

                Application.DoEvents()

            End Using

            'cancella doc singoli
            For Each itemfn As String In AttachmentList
                ' The single section files are removed once their content is in the merged
                ' document.
                If IO.File.Exists(itemfn) Then IO.File.Delete(itemfn)
            Next

            'copio il file in modo da renderlo leggibile a tutti
            Dim fileName As String = LOGICAL_Strumenti.Programma.FileName.NomeFileTemporaneo(IO.Path.GetFileName(docNameGen))
            ' A space and the plan name are inserted before the ".doc" extension of the temporary
            ' name.
            fileName = fileName.Replace(".doc", " " & clPratica.Piano.NomePiano & ".doc")

            IO.File.Copy(docNameGen, fileName, True)
            IO.File.Delete(docNameGen)

            'apri doc
            StampaGenerica.ApriFile(fileName)

        Catch ex As Exception

            Strumenti.LogWriter.Log.WriteException(ex)

        Finally

            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Uses the activity and the page stored in lblTitolo.Tag by MostraSelezione. Before any
    ''' selection, Tag is Nothing.
    ''' </summary>
    Private Sub MostraDecreto()

        Antincendio.LoggerAntincendio.AvviaDecretoAntincendio( _
            clPratica.Archivio.Pratica.Attivita.ToString(), _
            Me.lblTitolo.Tag)

    End Sub

#End Region

#Region " Gestione eventi "

    Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean

        ' 256 is the Windows key-down message. F1, PageDown and PageUp are handled and consumed.
        ' Every other key goes on to the base class.
        If (m.Msg = 256) Then

            'Intercetto i tasti F1, PAGE DW e PAGE UP
            Select Case CType(CInt(m.WParam), Keys)

                Case Keys.F1

                    Me.MostraDecreto()

                    Return True

                Case Keys.PageDown

                    Me.MoveNext()

                    Return True

                Case Keys.PageUp

                    Me.MovePrev()

                    Return True

            End Select

        End If

        Return MyBase.ProcessKeyPreview(m)

    End Function

    Private Sub PanelControlli_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelControlli.Resize

        ' The title wraps with the label width, so its height is measured again on every resize.
        Me.RidimensionaTitolo()

    End Sub

    Private Sub treeProtocollo_SelectedNodeChanged(ByVal sender As Object, ByVal Nodo As DevComponents.AdvTree.Node) Handles treeProtocollo.SelectedNodeChanged
        Me.MostraSelezione(Nodo)
    End Sub

    ''' <summary>
    ''' The target is checked first, and this may expand or collapse it. The current node is then
    ''' left: its editor is hidden only if the target is selectable. The move is cancelled if
    ''' leaving fails or the target is not selectable. For example, clicking a parent without
    ''' compilation validates the current editor, keeps it visible, and cancels the move.
    ''' </summary>
    Private Sub treeProtocollo_SelectedNodeChanging(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles treeProtocollo.SelectedNodeChanging

        Dim ok As Boolean = Me.SelezioneSelezionabile(e.Node)

        'vedo se posso uscire dal nodo corrente
        If (Not Me.treeProtocollo.SelectedNode Is Nothing) Then

            e.Cancel = Not Me.CambiaSelezione(Me.treeProtocollo.SelectedNode, ok)

        End If

        'controllo se il nuovo nodo è selezionabile, oppure espandibile
        If ok = False Then e.Cancel = True

    End Sub

    Private Sub btnAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvanti.Click
        Me.MoveNext()
    End Sub

    Private Sub btnIndietro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndietro.Click
        Me.MovePrev()
    End Sub

    Private Sub Sezione0_ModificaImportante(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Acts on the tree's selected node, which is the node whose editor is shown. For id 0 this
        ' already calls RegistraPratica.
        Me.CambiaSelezione(Me.treeProtocollo.SelectedNode, False)

    End Sub

    Private Sub Sezione_ModificaImportante(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The result is not checked, so RegistraPratica runs even when validation failed.
        Me.CambiaSelezione(Me.treeProtocollo.SelectedNode, False)

        Me.RegistraPratica()

    End Sub

    Private Sub lblTitolo_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitolo.MouseClick

        ' Clicking the title opens the same regulation page as F1.
        Me.MostraDecreto()

    End Sub

#End Region

End Class
