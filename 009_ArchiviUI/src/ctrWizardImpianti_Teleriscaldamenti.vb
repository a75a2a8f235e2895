''' <summary>
''' Manages the district-heating generators in Impianto.generatori_Teleriscaldamenti: a carousel
''' picks, adds, deletes, duplicates, renames and reorders entries, and a detail control edits the
''' selected one. Carousel events pass an index, or "index|value", in sender. Each handler changes
''' the shared list, then reloads the carousel or points the detail control at the matching
''' generator. Impianto must be assigned before New_Load. The detail control's show and hide spot
''' events are raised again unchanged for the container.
''' </summary>
Public Class ctrWizardImpianti_Teleriscaldamenti
    ''' <summary>
    ''' Both child controls get this same object, and every handler reads or changes its generator
    ''' list.
    ''' </summary>
    Public Impianto As clWizardImpianti

    Public Event mostraSpot()
    Public Event nascondiSpot()


    Public Sub New()
        ' This call is required by the designer
        InitializeComponent()
        ' The detail editor stays hidden until a generator is shown.
        CtrWizardImpianti_Caldaia1.Visible = False
        ''messaggio per carrusello
        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un teleriscaldamento")

    End Sub
    Public Function Controllo() As Boolean
        ' Only the generator currently loaded in the detail control is validated.
        Return CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function
    Public Function Registra() As Boolean
        ' With no generators there is nothing to validate, so saving succeeds.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto Then Return True

        If CtrWizardImpianti_Caldaia1.Controllo(False) = False Then Return False 'viene fatto un controllo al momento di cambiare spot o di salvate impianto
        Return CtrWizardImpianti_Caldaia1.Registra()
    End Function
  
    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub
    Private Sub MostraGeneratore(ByVal id As Integer)
        ' If id is out of range, the failed assignment is skipped silently and the remaining steps
        ' still run on whatever generator was loaded before.
        On Error Resume Next
        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_Teleriscaldamenti(id)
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

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi
        On Error Resume Next
        ' The generator being edited is saved before the detail control is pointed at the new one,
        ' so its edits are kept.
        If Not CtrWizardImpianti_Caldaia1.generatoreDiCalore Is Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If
        Dim form As New TERMOLOG.Strumenti.frmNome
        form.SetAutocomplete(New List(Of String)(New String() {"Generatore", "Teleriscaldamento", "Centrale"}))
        ' The default name comes from the current count: with 2 generators, the new one is named
        ' "Teleriscaldamento 3".
        form.Nome = "Teleriscaldamento " & (Impianto.generatori_Teleriscaldamenti.Count + 1).ToString
        Impianto.generatori_Teleriscaldamenti.Add(New clWizardImpianti_Generatore)
        Impianto.generatori_Teleriscaldamenti(Impianto.generatori_Teleriscaldamenti.Count - 1).Nome = form.Nome
        ' The new generator was appended, so its index is Count - 1.
        MostraGeneratore(Impianto.generatori_Teleriscaldamenti.Count - 1)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' For this event, sender carries the selected index.
        Dim id As Integer = sender
        MostraGeneratore(id)
    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        Dim gen As clWizardImpianti_Generatore = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(gen)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = sender
        ' Cancel leaves the list untouched.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub
        Impianto.generatori_Teleriscaldamenti.RemoveAt(id)
        ' Removal shifts the later indices, so the carousel is rebuilt and the detail control is
        ' hidden until a new selection.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer = sender
        Dim gen As clWizardImpianti_Generatore = Impianto.generatori_Teleriscaldamenti(id).Clone
        ' The clone gets its own GUID so it is not confused with its source, and its name gets a
        ' suffix, e.g. "Teleriscaldamento 1 (1)".
        gen.GUID = Guid.NewGuid.ToString
        gen.Nome &= " (1)"
        Impianto.generatori_Teleriscaldamenti.Add(gen)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = gen
        CtrWizardImpianti_Caldaia1.new_load()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' sender is "index|name": "2|Centrale" renames entry 2 to "Centrale". A name containing
        ' "|" keeps only the part before it.
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim val As String = CStr(sender).Split("|")(1)
        Impianto.generatori_Teleriscaldamenti(id).Nome = val
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        Dim id1 As Integer = CStr(sender).Split("|")(0)
        Dim id2 As Integer = CStr(sender).Split("|")(1)
        Impianto.generatori_Teleriscaldamenti.swap(id1, id2)
        ' After the swap, the carousel is reloaded and given the destination index.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, id2)
    End Sub

    Private Sub Label1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.TextChanged
        On Error Resume Next
        Dim pos As Integer = Panel2.Width - Label1.Width
        ' This centres the label horizontally: with a 300-wide panel and a 100-wide label, it is
        ' placed at x = 100. An odd difference is rounded on conversion back to Integer, so 101 /
        ' 2 = 50.5 becomes 50.
        pos = pos / 2
        Label1.Location = New Point(pos, 5)
    End Sub

End Class
