''' <summary>
''' Lists inspection records in a list view and lets the user add, edit, delete and print them.
''' Mostra takes the collection from the Sopralluoghi field or, when that is Nothing, from the
''' Unità's additional data, then rebuilds every row and stores each record's position in the row's
''' Tag. The edit and delete handlers read that Tag to find their record, open frmSopralluoghi
''' dialogs or change the collection, then call Mostra again and set the Modificato flag for the
''' host to read. Printing first raises RegistraUI so the host can stop it, then writes a document
''' to the temp folder and opens it.
''' </summary>
Public Class ctrSopralluoghi
    ''' <summary>
    ''' Set True by the add, edit and delete paths and reset to False at the end of every Mostra, so
    ''' it is False right after New_Load.
    ''' </summary>
    Dim pModificato As Boolean
    ''' <summary>
    ''' Record last picked by selection, edit or print; it is the one handed to the dialog or to the
    ''' printer.
    ''' </summary>
    Dim pIlSopralluogo As Archivi.clSopralluogo
    Public Sopralluoghi As Archivi.clCollezioneSopralluoghi
    Public Unità As Archivi.Edificio.UnitàImmobiliare
    ''' <summary>
    ''' Handlers can set cancel to True to stop printing before any file is touched.
    ''' </summary>
    Public Event RegistraUI(ByRef cancel As Boolean)
    Property Modificato() As Boolean
        Get
            Return pModificato
        End Get
        Set(ByVal value As Boolean)
            pModificato = Value
        End Set
    End Property
    ''' <summary>
    ''' Call this after assigning Sopralluoghi or Unità, because Mostra resolves the collection from
    ''' them; initForm already ran in the constructor and runs again here.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        initForm()
        Mostra()

    End Sub
    Private Sub Mostra()
        On Error Resume Next

        If Sopralluoghi Is Nothing Then
            If Unità IsNot Nothing Then
                Sopralluoghi = Unità.Dati_Aggiuntivi.Sopralluoghi
            End If
        End If

        ' Empty fallback so the loop and later Add calls never meet Nothing; records added to it
        ' are not attached to Unità.
        If Sopralluoghi Is Nothing Then Sopralluoghi = New Archivi.clCollezioneSopralluoghi

        ' Starts at -1 so the first row gets Tag 0; the third record enumerated gets Tag 2, the
        ' value later passed to Sopralluoghi.Item and Remove.
        Dim i As Integer = -1
        ListViewEx1.FullRowSelect = True
        ListViewEx1.BeginUpdate()
        ListViewEx1.Items.Clear()

        Dim obj As Termolog.Archivi.clSopralluogo
        Dim lista1 As ListViewItem
        For Each obj In Sopralluoghi
            i = i + 1

            lista1 = New ListViewItem
            lista1.Text = obj.Data.ToShortDateString
            lista1.SubItems.Add(Termolog.Archivi.cl_Dati_Aggiuntivi.GetEnumDescription(obj.cmbDatiIngresso))
            lista1.SubItems.Add(obj.Nome)
            lista1.SubItems.Add(obj.Note)
            lista1.Tag = i

            ListViewEx1.Items.Add(lista1)

        Next

        ' With no records the header is hidden so the empty control shows no column titles.
        If ListViewEx1.Items.Count = 0 Then
            ListViewEx1.HeaderStyle = ColumnHeaderStyle.None
        Else
            ListViewEx1.HeaderStyle = ColumnHeaderStyle.Nonclickable
        End If

        ResizeListView()

        ListViewEx1.EndUpdate()
        pModificato = False
    End Sub
    Public Sub ResizeListView()
        ListViewEx1.Columns(0).Width = 100
        ListViewEx1.Columns(1).Width = 150
        ListViewEx1.Columns(2).Width = 220
        ' The last column takes the leftover width: a 600-pixel list with a 17-pixel scrollbar
        ' gives 600 - 470 - 17 = 113.
        ListViewEx1.Columns(3).Width = ListViewEx1.Width - (ListViewEx1.Columns(1).Width + ListViewEx1.Columns(2).Width + ListViewEx1.Columns(0).Width) - SystemInformation.VerticalScrollBarWidth
    End Sub

    Private Function Controllo() As Boolean
        Return True
    End Function
    Private Sub initForm()
        On Error Resume Next

        Me.BackColor = Color.White

        LogicalHighlighted1.Text = "Sopralluoghi"
        LogicalHighlighted1.Highlighted = Termolog.Archivi.ClGlobal.prog.SoloCERTIFICAZIONE
        LogicalHighlighted1.Width = 110
        LogicalHighlighted1.Height = 33

        Panel1.Height = 33
        btnModifica.Image = Archivi.My.Resources.Resources.modifica_16
        btnElimina.Image = Archivi.My.Resources.Resources.elimina_16
        btnStampa.Image = Archivi.My.Resources.Resources.stampa_16
        btnStampa.Visible = Termolog.Archivi.ClGlobal.prog.SoloCERTIFICAZIONE
        ToolStrip2.Renderer = New Termolog.Strumenti.MyRendererToolbarPiatta

        ListViewEx1.Columns(0).Text = My.Resources.Data
        ListViewEx1.Columns(1).Text = My.Resources.Documenti
        ListViewEx1.Columns(2).Text = My.Resources.Descrizione
        ListViewEx1.Columns(3).Text = My.Resources.Note

    End Sub
    Private Sub Nuovo()
        On Error Resume Next

        ' The record is added only when the dialog returns OK, but the list is redrawn and
        ' pModificato set True even after a cancel.
        Dim f As New frmSopralluoghi()
        If f.ShowDialog = DialogResult.OK Then
            Sopralluoghi.Add(f.Sopralluogo)
        End If
        Mostra()
        pModificato = True
    End Sub
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()

    End Sub
    Private Sub ListViewEx1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListViewEx1.DoubleClick
        ' Double-clicking with nothing selected starts a new record; otherwise it edits the
        ' selected one.
        If ListViewEx1.SelectedItems.Count = 0 Then
            btnNuovo.PerformClick()
        Else
            btnModifica.PerformClick()
        End If
    End Sub

    Private Sub ListViewEx1_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListViewEx1.ItemSelectionChanged
        On Error Resume Next

        Dim i As String
        ' Tag holds the position set in Mostra; it is converted implicitly when used as the index.
        i = e.Item.Tag

        pIlSopralluogo = Sopralluoghi.Item(i)

    End Sub

    Private Sub btnNuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnNuovo.Click
        Nuovo()
    End Sub

    Private Sub btnModifica_Click(sender As System.Object, e As System.EventArgs) Handles btnModifica.Click
        On Error Resume Next
        ' The flag is set before the selection check, so it becomes True even when nothing is
        ' edited.
        pModificato = True

        If ListViewEx1.SelectedItems.Count = 0 Then Exit Sub
        Dim i As String
        i = ListViewEx1.SelectedItems(0).Tag
        pIlSopralluogo = Sopralluoghi.Item(CInt(i))

        Dim f As New frmSopralluoghi
        ' The list is redrawn only when the dialog returns OK.
        f.Sopralluogo = pIlSopralluogo
        If f.ShowDialog = DialogResult.OK Then
            Mostra()
            pModificato = True
        End If
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As System.EventArgs) Handles btnElimina.Click
        On Error Resume Next
        pModificato = True

        If ListViewEx1.SelectedItems.Count = 0 Then Exit Sub
        Dim i As String
        i = ListViewEx1.SelectedItems(0).Tag

        Dim cancella As Boolean = False
        cancella = True
        If cancella Then
            ' Answering No leaves the collection unchanged, though pModificato is already True
            ' from above.
            If MsgBox(My.Resources.ELimino_il_sopralluogo_selezio, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = vbNo Then Exit Sub

            Sopralluoghi.Remove(CInt(i))
            Mostra()
            pModificato = True
        End If

    End Sub

    Private Sub btnStampa_Click(sender As Object, e As System.EventArgs) Handles btnStampa.Click
        On Error Resume Next

        If ListViewEx1.SelectedItems.Count = 0 Then
            ' With no selection, a single row is selected automatically; with several rows and
            ' none selected nothing is printed.
            If ListViewEx1.Items.Count = 1 Then
                ListViewEx1.Items(0).Selected = True
            Else
                Exit Sub
            End If
        End If
        Dim i As String
        i = ListViewEx1.SelectedItems(0).Tag
        pIlSopralluogo = Sopralluoghi.Item(CInt(i))

        Dim cancel As Boolean = False
        RaiseEvent RegistraUI(cancel)
        If cancel Then Exit Sub


        Cursor = Cursors.WaitCursor
        Archivi.ClGlobal.edificio.RicaricaAnagrafiche()

        Dim nomeFile As String
        nomeFile = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "Verbale sopralluogo.doc")

        ' Cleared so the check below reflects only whether the previous document could be deleted.
        Err.Clear()
        If IO.File.Exists(nomeFile) Then
            IO.File.Delete(nomeFile)
        End If
        If Err.Number <> 0 Then
            Cursor = Cursors.Default
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim oStampa As New clStampaSopralluogo

        oStampa.StampaSopralluogo(pIlSopralluogo, Unità, nomeFile)

        oStampa = Nothing

        Cursor = Cursors.Default
        ' On Error Resume Next runs on past a failure in StampaSopralluogo, so Err is checked here
        ' and the file is opened only when no error occurred.
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If
        StampaGenerica.ApriFile(nomeFile, False, False)

    End Sub

    ''' <summary>
    ''' Keeps the last column filling the control's width as it resizes.
    ''' </summary>
    Private Sub ctrSopralluoghi_Resize(sender As System.Object, e As System.EventArgs) Handles MyBase.Resize
        ResizeListView()
    End Sub

    ''' <summary>
    ''' Clicking the title works like the new-record button.
    ''' </summary>
    Private Sub LogicalHighlighted1_Click(sender As Object, e As System.EventArgs) Handles LogicalHighlighted1.Click
        Nuovo()
    End Sub
End Class
