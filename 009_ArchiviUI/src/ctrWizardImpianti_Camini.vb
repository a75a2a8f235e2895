' Edits the fireplace and stove generators of an Impianto by pairing a carousel, which lists the
' generatori_CaminoStufa collection, with a Caldaia detail editor for the item picked in it.
' Carousel events (add, select, delete, duplicate, rename, move) change that shared list by index
' and reload the carousel. Editor events send icon updates back to the carousel and pass spot
' events out to the page's owner. Impianto must be set before New_Load, because loading and the
' list handlers read it.
Imports Termolog
Public Class ctrWizardImpianti_Camini
    Public Impianto As clWizardImpianti
    Public Event mostraSpot()
    Public Event nascondiSpot()

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un camino/stufa")

    End Sub

    Public Function Controllo() As Boolean
        ' Passes True here, whereas Registra passes False just before saving.
        Return CtrWizardImpianti_Caldaia1.Controllo(True)

    End Function
    Public Function Registra() As Boolean
        ' With no generators there is nothing to save, which counts as success.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto Then
            Return True
        End If
        If Not CtrWizardImpianti_Caldaia1.Controllo(False) Then
            Return False
        End If
        Return CtrWizardImpianti_Caldaia1.Registra
    End Function
    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        ' Restricts the carousel to the fireplace/stove generator type.
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub
    Private Sub MostraGeneratore(id As Integer)
        On Error Resume Next

        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_CaminoStufa.Item(id)
        CtrWizardImpianti_Caldaia1.new_load()

        CtrWizardImpianti_Caldaia1.Visible = True
        ' Saves the editor as soon as it loads, so a newly shown generator is stored at once.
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
        ' Saves the generator being edited before the editor switches to the new one.
        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then CtrWizardImpianti_Caldaia1.Registra()
        Dim f As New Strumenti.frmNome
        f.SetAutocomplete(New List(Of String)({"Generatore", "Camino", "Stufa"}))
        ' The default name counts the item about to be added: with 2 generators already listed,
        ' the new one is "Camino 3".
        f.Nome = "Camino " & CInt(Impianto.generatori_CaminoStufa.Count + 1) & ""
        Impianto.generatori_CaminoStufa.Add(New clWizardImpianti_Generatore)
        ' The new generator was appended, so its index is Count - 1.
        Impianto.generatori_CaminoStufa.Item(Impianto.generatori_CaminoStufa.Count - 1).Nome = f.Nome
        f.Dispose()

        MostraGeneratore(Impianto.generatori_CaminoStufa.Count - 1)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' The carousel sends the selected index as the sender.
        Dim id As Integer = CInt(sender)
        MostraGeneratore(id)

    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        Dim gen As clWizardImpianti_Generatore
        gen = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(gen)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = CInt(sender)
        ' Only Cancel stops the delete; any other answer removes the item.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub
        Impianto.generatori_CaminoStufa.RemoveAt(id)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        ' Hides the editor, since it may still hold the removed generator, before the first item
        ' is selected again.
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer = CInt(sender)
        Dim gen As clWizardImpianti_Generatore
        gen = Impianto.generatori_CaminoStufa.Item(id).Clone
        ' The clone gets a fresh GUID and a suffixed name, so "Stufa" becomes "Stufa (1)".
        gen.GUID = (Guid.NewGuid).ToString
        gen.Nome &= " (1)"
        Impianto.generatori_CaminoStufa.Add(gen)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = gen
        CtrWizardImpianti_Caldaia1.new_load()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' The sender is "index|name", e.g. "2|Stufa sala" renames item 2. A name containing "|" is
        ' cut at its first pipe.
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim nome As String = CStr(sender).Split("|")(1)
        Impianto.generatori_CaminoStufa.Item(id).Nome = nome
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        ' "0|3" swaps items 0 and 3, then the carousel reloads with 3 passed as its second
        ' argument.
        Dim id1 As Integer = CStr(sender).Split("|")(0)
        Dim id2 As Integer = CStr(sender).Split("|")(1)

        Impianto.generatori_CaminoStufa.swap(id1, id2)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, id2)

    End Sub
End Class
