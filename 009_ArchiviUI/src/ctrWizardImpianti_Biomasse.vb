''' <summary>
''' A user control that edits the plant's list of biomass heat generators. A carousel shows one icon
''' per entry of Impianto.generatori_Biomassa, and a boiler editor shows the selected entry.
''' Carousel events for add, select, delete, duplicate, rename and reorder change that list and
''' reload the carousel, while the editor's Aggiorna event refreshes the matching icon. Impianto
''' must be set before New_Load, which binds the carousel and selects the first item. The editor's
''' spot events are passed on to this control's own listeners.
''' </summary>
Public Class ctrWizardImpianti_Biomasse
    Public Impianto As clWizardImpianti
    Public Event mostraSpot()
    Public Event nascondiSpot()
    Public Sub New()
        InitializeComponent()
        Me.CtrWizardImpianti_Caldaia1.Visible = False
        Me.CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi una caldaia")
    End Sub
    ''' <summary>
    ''' Validates only the generator now loaded in the editor. It passes True to Controllo, while
    ''' Registra passes False.
    ''' </summary>
    Public Function Controllo() As Boolean
        Return CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function
    Public Function Registra() As Boolean
        ' An empty carousel means there are no biomass generators, so saving succeeds without
        ' validating anything.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto Then Return True
        If CtrWizardImpianti_Caldaia1.Controllo(False) = False Then Return False
        Return CtrWizardImpianti_Caldaia1.Registra
    End Function
    Public Sub New_Load()
        Me.CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        Me.CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.Biomassa
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        Me.CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub
    Private Sub MostraGeneratore(id As Integer)
        On Error Resume Next
        ' Saves the generator being shown before another one is loaded into the same editor, so
        ' switching items keeps the edits.
        If CtrWizardImpianti_Caldaia1.Visible AndAlso CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If

        CtrWizardImpianti_Caldaia1.impianto = Me.Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Me.Impianto.generatori_Biomassa.Item(id)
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
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(sender As System.Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi
        On Error Resume Next
        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If
        Dim form = New TERMOLOG.Strumenti.frmNome()
        form.SetAutocomplete(New List(Of String) From {"Generatore", "Caldaia", "Centrale"})
        ' The default name is based on the current count, so with two generators the new one is
        ' named "Biomassa 3".
        form.Nome = "Biomassa " & (Impianto.generatori_Biomassa.Count + 1).ToString
        Impianto.generatori_Biomassa.Add(New clWizardImpianti_Generatore)
        ' The generator just added is last in the list, at Count - 1.
        Impianto.generatori_Biomassa.Item(Impianto.generatori_Biomassa.Count - 1).Nome = form.Nome
        form.Dispose()
        Me.MostraGeneratore(Impianto.generatori_Biomassa.Count - 1)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As System.Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' The carousel sends the selected index as sender, and it is converted to Integer here.
        Dim id As Integer = sender
        Me.MostraGeneratore(id)
    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As System.Object, e As System.EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        Dim gen As clWizardImpianti_Generatore = DirectCast(sender, clWizardImpianti_Generatore)
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(gen)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As System.Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = sender
        ' Only Cancel stops the deletion; any other answer removes the item.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub
        Me.Impianto.generatori_Biomassa.RemoveAt(id)
        ' Reloads the carousel so that icon indices match the shortened list. The editor is hidden
        ' so MostraGeneratore will not save the removed generator on the next selection.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_Caldaia1.Visible = False
        Me.CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As System.Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer = sender
        Dim gen As clWizardImpianti_Generatore = Impianto.generatori_Biomassa.Item(id).Clone
        ' A new GUID keeps the copy distinct from its source, and the name gets a suffix, e.g.
        ' "Biomassa 1" becomes "Biomassa 1 (1)".
        gen.GUID = Guid.NewGuid.ToString
        gen.Nome &= " (1)"
        Impianto.generatori_Biomassa.Add(gen)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = gen
        CtrWizardImpianti_Caldaia1.new_load()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As System.Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' The sender text is "index|name", so "0|Caldaia" renames item 0.
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim nome As String = CStr(sender).Split("|")(1)
        Impianto.generatori_Biomassa.Item(id).Nome = nome
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As System.Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        ' The sender text is "old|new". For example, "2|0" swaps items 2 and 0, and the carousel
        ' is then reloaded with 0 passed as the index.
        Dim oldIndex As Integer = CStr(sender).Split("|")(0)
        Dim newIndex As Integer = CStr(sender).Split("|")(1)
        Me.Impianto.generatori_Biomassa.swap(oldIndex, newIndex)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, newIndex)


    End Sub

    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged
        On Error Resume Next
        ' Centres the label horizontally in Panel2 at y = 5. A panel 300 wide and a label 100 wide
        ' give p = 100. Dividing with / and storing the result in an Integer rounds half to even,
        ' so 101 becomes 50.
        Dim p As Integer = Panel2.Width - Label1.Width
        p = p / 2
        Label1.Location = New Point(p, 5)
    End Sub
End Class
