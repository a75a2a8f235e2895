''' <summary>
''' Shows a collection of beneficiaries, or of owners when modoProprietari is set, in a list view,
''' and lets the user add, edit and delete entries through a frmBeneficiario dialog. Mostra rebuilds
''' the rows from Beneficiari and stores each entry's position in the item Tag, which editing and
''' deletion use to reach the collection. modoProprietari must be set before New_Load, because
''' initForm reads it to choose the caption and drop the Tipo and Titolo columns. Each change sets
''' Modificato and raises Ev_Modificato, and Registra clears the flag.
''' </summary>
Public Class ctrBeneficiari
    Public Beneficiari As Archivi.Edificio.clBeneficiari
    Public Event Ev_Modificato()
    Public Property Modificato As Boolean
    Public modoProprietari As Boolean = False
#Region " Interface "
    Sub New_Load()
        ' On Error Resume Next
        initForm()
        ' initForm also runs in the constructor, before the host can set modoProprietari, so this
        ' second call applies the chosen mode.
        Mostra()
    End Sub
    Private Sub Mostra()
        '  On Error Resume Next

        If Beneficiari Is Nothing Then Beneficiari = New Archivi.Edificio.clBeneficiari

        ListViewEx1.FullRowSelect = True
        ListViewEx1.BeginUpdate()
        ListViewEx1.Items.Clear()
        Dim i As Integer
        ' The Tag is the zero-based position in enumeration order, later passed to
        ' Beneficiari.Item and RemoveAt, so rows and collection must stay in the same order.
        For Each b As Archivi.Edificio.clBeneficiario In Beneficiari

            Dim item As New ListViewItem
            item.Text = b.nome
            item.SubItems.Add(b.GetTipo)
            item.SubItems.Add(b.GetTitoloPossesso)
            item.Tag = i
            ListViewEx1.Items.Add(item)
            i += 1
        Next
        If ListViewEx1.Items.Count = 0 Then
            ListViewEx1.HeaderStyle = ColumnHeaderStyle.None
        Else
            ListViewEx1.HeaderStyle = ColumnHeaderStyle.Nonclickable
        End If
        ResizeListView()
        ListViewEx1.EndUpdate()
        ' Rebuilding counts as unchanged; Nuovo and Modifica set the flag back to True after
        ' calling this.
        Modificato = False
    End Sub
    Public Sub ResizeListView()
        '  On Error Resume Next
        Dim pXSezione As Single
        ' Three equal columns share the width left after the scroll bar, e.g. width 300 and scroll
        ' bar 17 give (300-17-1)/3 = 94 each; in owner mode column 0 takes all 282.
        pXSezione = (ListViewEx1.Width - SystemInformation.VerticalScrollBarWidth - 1)
        pXSezione /= 3
        ListViewEx1.Columns(0).Width = pXSezione + IIf(modoProprietari, 2 * pXSezione, 0)
        ' In owner mode columns 1 and 2 were removed by initForm, so they must not be indexed.
        If Not modoProprietari Then
            ListViewEx1.Columns(1).Width = pXSezione
            ListViewEx1.Columns(2).Width = pXSezione
        End If
    End Sub
    Function Registra() As Boolean
        '  On Error Resume Next
        If Not Controllo() Then Return False
        ' Controllo always returns True, so this always clears the flag and reports success.
        Modificato = False
        Return True
    End Function
    Private Function Controllo() As Boolean
        Return True
    End Function
#End Region
#Region " Gestione "
    Private Sub initForm()
        '   On Error Resume Next
        Me.BackColor = Color.White
        LogicalHighlighted1.Text = IIf(modoProprietari, "Proprietari", "Beneficiari")
        LogicalHighlighted1.Width = 110
        LogicalHighlighted1.Height = 33
        Panel1.Height = 33
        btnModifica.Image = Archivi.My.Resources.Resources.modifica_16
        cmdElimina.Image = Archivi.My.Resources.Resources.elimina_16

        ToolStrip2.Renderer = New Strumenti.MyRendererToolbarPiatta
        ListViewEx1.Columns(0).Text = "Nome"
        If ListViewEx1.Columns.Count > 1 Then ListViewEx1.Columns(1).Text = "Tipo"
        If ListViewEx1.Columns.Count > 2 Then ListViewEx1.Columns(2).Text = "Titolo di possesso"
        ' Index 2 is removed before 1 so index 1 still points at Tipo; on the second initForm call
        ' only one column is left and the count check skips the removal.
        If modoProprietari AndAlso ListViewEx1.Columns.Count > 1 Then
            ListViewEx1.Columns.RemoveAt(2)
            ListViewEx1.Columns.RemoveAt(1)

        End If
    End Sub
    Private Sub Nuovo()
        Me.Modificato = True
        '    On Error Resume Next
        Dim f As New frmBeneficiario
        f.Beneficiario = New Archivi.Edificio.clBeneficiario
        f.modoProprietario = modoProprietari
        ' The new entry is added only on OK, but the list is refreshed and the event raised either
        ' way.
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            Beneficiari.Add(f.Beneficiario)

        End If
        Mostra()
        Me.Modificato = True
        RaiseEvent Ev_Modificato()
    End Sub
    Private Sub Modifica()
        If ListViewEx1.SelectedItems.Count = 0 Then Exit Sub
        Me.Modificato = True
        '   On Error Resume Next
        Dim f As New frmBeneficiario
        f.Beneficiario = Beneficiari.Item(ListViewEx1.SelectedItems(0).Tag)
        f.modoProprietario = modoProprietari
        ' The dialog result is ignored, and the refresh and event happen whatever the user chose.
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
        End If

        Mostra()
        Me.Modificato = True
        RaiseEvent Ev_Modificato()
    End Sub
#End Region
#Region "Eventi"
    Sub New()
        ' Questa chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()
        initForm()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Double-clicking with nothing selected starts a new entry; otherwise it edits the selected
    ''' one.
    ''' </summary>
    Private Sub ListViewEx1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewEx1.DoubleClick
        If ListViewEx1.SelectedItems.Count = 0 Then
            butNuovo.PerformClick()
        Else
            btnModifica.PerformClick()
        End If
    End Sub


    Private Sub butNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNuovo.Click
        ' In owner mode at most four rows are allowed.
        If modoProprietari AndAlso ListViewEx1.Items.Count = 4 Then
            MsgBox(My.Resources.E_possibile_inserire_un, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            Nuovo()
        End If
    End Sub

    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        Modifica()
    End Sub

    Private Sub cmdElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdElimina.Click
        '  On Error Resume Next
        If ListViewEx1.SelectedItems.Count = 0 Then Exit Sub
        Me.Modificato = True
        Dim i As String = ListViewEx1.SelectedItems(0).Tag
        If MsgBox(IIf(modoProprietari, My.Resources.Elimino_il_proprietario_selezionato, My.Resources.ELimino_il_Intervento_selezion), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        ListViewEx1.SelectedItems(0).Remove()
        Beneficiari.RemoveAt(i)
        ' Deletion does not call Mostra, so the Tags above the removed index are shifted down to
        ' keep matching collection positions, e.g. deleting Tag 1 of 0 to 3 turns 2 and 3 into 1
        ' and 2.
        For Each it As ListViewItem In ListViewEx1.Items
            If CInt(it.Tag) > CInt(i) Then it.Tag = CInt(it.Tag) - 1
        Next

        RaiseEvent Ev_Modificato()
    End Sub


    Private Sub ctrBeneficiari_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeListView()
    End Sub

    Private Sub LogicalHighlighted1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogicalHighlighted1.Click
        butNuovo.PerformClick()
    End Sub
#End Region
End Class
