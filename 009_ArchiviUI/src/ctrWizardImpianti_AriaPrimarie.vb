''' <summary>
''' Edits the primary-air systems held in Impianto.generatori_AriaPrimaria by pairing a carousel of
''' entries with a detail panel (CtrWizardImpianti_Caldaia1). The host sets Impianto and SoloPDC
''' before calling New_Load, which binds the carousel and selects the first entry. The carousel's
''' selection, add, delete, duplicate, rename and move events change the list and reload the panel.
''' The panel's spot show and hide events are raised again to the host.
''' </summary>
Public Class ctrWizardImpianti_AriaPrimarie
    Public Impianto As clWizardImpianti
    Public Event mostraSpot()
    Public Event nascondiSpot()

    Public SoloPDC As Boolean
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.CtrWizardImpianti_Caldaia1.Visible = False
        Me.CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un impianto ad aria primaria")
    End Sub

    Public Function Controllo() As Boolean
        ' Validates the entry loaded in the panel with argument True, while Registra validates
        ' with False before saving.
        Return Me.CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function

    Public Function Registra() As Boolean
        ' With no entries in the carousel there is nothing to save, so success is returned without
        ' checking the hidden panel.
        If Me.CtrWizardImpianti_CarouselGeneratori1.Vuoto Then Return True
        If Not CtrWizardImpianti_Caldaia1.Controllo(False) Then Return False
        Return Me.CtrWizardImpianti_Caldaia1.Registra
    End Function
    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria
        CtrWizardImpianti_CarouselGeneratori1.New_Load(, -1)
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub


    ''' <summary>
    ''' The id indexes generatori_AriaPrimaria. Because of On Error Resume Next, any step that fails
    ''' is skipped and the later steps still run.
    ''' </summary>
    Private Sub MostraGeneratore(id As Integer)
        On Error Resume Next
        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_AriaPrimaria(id)
        CtrWizardImpianti_Caldaia1.soloPDC = Me.SoloPDC
        CtrWizardImpianti_Caldaia1.new_load()
        CtrWizardImpianti_Caldaia1.Visible = True
        CtrWizardImpianti_Caldaia1.Registra()

    End Sub


    Private Sub mostraSpotl() Handles CtrWizardImpianti_Caldaia1.mostraSpot
        RaiseEvent mostraSpot()
    End Sub
    Private Sub nascondiSpotl() Handles CtrWizardImpianti_Caldaia1.nascondiSpot
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi
        On Error Resume Next

        ' Saves the entry currently shown before switching, so its edits are kept.
        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If

        Dim frm As TERMOLOG.Strumenti.frmNome = New TERMOLOG.Strumenti.frmNome
        frm.SetAutocomplete(New List(Of String) From {"Generatore", "Pompa di calore", "PDC", "Centrale"})
        ' The default name counts the entry being added, so with 2 entries the new one is named
        ' "Impianto ad aria primaria 3".
        frm.Nome = ("Impianto ad aria primaria " & (Impianto.generatori_AriaPrimaria.Count + 1).ToString)

        'aggiungo il nuovo generatore alla lista.
        Impianto.generatori_AriaPrimaria.Add(New clWizardImpianti_Generatore)
        Impianto.generatori_AriaPrimaria(Impianto.generatori_AriaPrimaria.Count - 1).Nome = frm.Nome

        'carico la scheda del nuovo elemento
        MostraGeneratore(Impianto.generatori_AriaPrimaria.Count - 1)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' The carousel passes the selected index as sender.
        Dim id As Integer = sender
        MostraGeneratore(id)
    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        Dim g As clWizardImpianti_Generatore = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(g)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = sender
        ' A cancel answer leaves the list and the carousel unchanged.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = vbCancel Then Exit Sub
        Impianto.generatori_AriaPrimaria.RemoveAt(id)
        ' Reloads the carousel so its icons match the shortened list. The panel stays hidden until
        ' SelezionaPrimo shows an entry again.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(, -1)
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer = sender
        Dim d As clWizardImpianti_Generatore = Impianto.generatori_AriaPrimaria(id).Clone
        ' The clone gets a new GUID so it is told apart from its source, and "Centrale" becomes
        ' "Centrale (1)".
        d.GUID = Guid.NewGuid().ToString
        d.Nome &= " (1)"
        Impianto.generatori_AriaPrimaria.Add(d)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, )
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = d
        CtrWizardImpianti_Caldaia1.soloPDC = Me.SoloPDC
        CtrWizardImpianti_Caldaia1.new_load()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' Sender is "index|text": for example, "2|Nord" renames entry 2 to "Nord". Only the text
        ' up to any second bar is kept.
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim testo As String = CStr(sender).Split("|")(1)

        Impianto.generatori_AriaPrimaria(id).Nome = testo

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        ' Sender is "from|to": for example, "0|3" swaps entries 0 and 3 and reloads the carousel
        ' with 3.
        Dim da As Integer = CStr(sender).Split("|")(0)
        Dim a As Integer = CStr(sender).Split("|")(1)
        Impianto.generatori_AriaPrimaria.swap(da, a)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(, a)


    End Sub

    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged
        On Error Resume Next
        ' Centers the label in Panel2 at a fixed top of 5. For example, a width of 400 with a
        ' label of 100 gives x = 150.
        Dim x As Integer = Me.Panel2.Width - Me.Label1.Width
        x = x / 2
        Me.Label1.Location = New Point(x, 5)
    End Sub
End Class
