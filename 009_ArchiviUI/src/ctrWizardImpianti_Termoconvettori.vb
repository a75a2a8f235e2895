' Lets the user manage the gas convector or stove generators held in
' Impianto.generatori_termoconvettori. A carousel control lists them and raises events for add,
' select, delete, duplicate, rename and move, and an editor control shows and saves the selected
' generator. Impianto must be set before New_Load, which hands it to the carousel. Carousel events
' carry an index, or an "index|value" string, in sender rather than in e. The editor's Aggiorna
' event refreshes the matching carousel icon, and its spot events are raised again to the parent.
Option Strict On

Public Class ctrWizardImpianti_Termoconvettori

    Public Event mostraSpot()
    Public Event nascondiSpot()


    Public Sub New()
        InitializeComponent()
        ' The editor stays hidden until a generator is selected or added through MostraGeneratore.
        CtrWizardImpianti_Caldaia1.Visible = False
        ' Add any initialization after the InitializeComponent() call.
        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un termoconvettore o stufa a gas")
    End Sub

    Public Impianto As clWizardImpianti
    ''' <summary>
    ''' effettua controlli su i dati inseriti prima di uscire da pagina
    ''' </summary>
    ''' <returns>false se non puo uscire</returns>
    Public Function Controllo() As Boolean
        ' Validates only the generator currently shown in the editor, passing True to the editor's
        ' own check.
        Return CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function

    Public Function Registra() As Boolean
        ' With no generators in the carousel there is nothing to save, so saving counts as
        ' successful.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto() Then Return True

        If CtrWizardImpianti_Caldaia1.Controllo(False) = False Then Return False
        Return CtrWizardImpianti_Caldaia1.Registra
    End Function

    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas
        ' The -1 argument is also used by the delete and duplicate reloads, while MoveIcon passes
        ' the move direction in its place.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub MostraGeneratore(ByVal id As Integer)
        ' Any failure, such as an index outside the list, skips to the next statement, so the
        ' editor is still made visible.
        On Error Resume Next
        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_termoconvettori(id)
        CtrWizardImpianti_Caldaia1.new_load()
        CtrWizardImpianti_Caldaia1.Visible = True
        ' The freshly loaded generator is saved through the editor as soon as it is shown.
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

        'aggiunge nuovo generatore, e lo visualizza

        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then CtrWizardImpianti_Caldaia1.Registra()

        Dim fn As New TERMOLOG.Strumenti.frmNome()
        fn.SetAutocomplete(New List(Of String)({"Generatore", "Camino", "Termoconvettore", "Stufa"}))
        ' The default name counts the existing entries: with two convectors the new one is named
        ' "Termoconvettore 3".
        fn.Nome = "Termoconvettore " & (Impianto.generatori_termoconvettori.Count + 1).ToString

        Impianto.generatori_termoconvettori.Add(New clWizardImpianti_Generatore)
        ' The new entry was just appended, so Count - 1 is its index.
        Impianto.generatori_termoconvettori(Impianto.generatori_termoconvettori.Count - 1).Nome = fn.Nome
        fn.Dispose()


        MostraGeneratore(Impianto.generatori_termoconvettori.Count - 1)

    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' The carousel sends the selected index as sender.
        Dim id As Integer = CInt(sender)
        MostraGeneratore(id)
    End Sub
    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna

        On Error Resume Next
        Dim caldaia As clWizardImpianti_Generatore = DirectCast(sender, clWizardImpianti_Generatore)
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(caldaia)
    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = CInt(sender)

        ' Only Cancel stops the deletion; any other answer goes ahead.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub

        Impianto.generatori_termoconvettori.RemoveAt(id)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)

        ' The editor is hidden because the index it showed may no longer exist after the removal
        ' and reload.
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer = CInt(sender)

        Dim newCaldaia As clWizardImpianti_Generatore = DirectCast(Impianto.generatori_termoconvettori(id).Clone, clWizardImpianti_Generatore)
        ' A new GUID keeps the copy distinct from the original it was cloned from.
        newCaldaia.GUID = Guid.NewGuid.ToString

        ' For example, "Termoconvettore 2" becomes "Termoconvettore 2 (1)".
        newCaldaia.Nome &= " (1)"

        Impianto.generatori_termoconvettori.Add(newCaldaia)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)

        ' The editor is pointed at the copy directly, without reselecting it in the carousel.
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = newCaldaia
        CtrWizardImpianti_Caldaia1.new_load()
    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' sender is "index|name"; for "1|Stufa sala" the entry at index 1 is renamed "Stufa sala".
        Dim id As Integer = CInt(CStr(sender).Split("|"c)(0))
        Dim nome As String = CStr(sender).Split("|"c)(1)

        Impianto.generatori_termoconvettori(id).Nome = nome
    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        Dim id As Integer = CInt(CStr(sender).Split("|"c)(0))
        Dim dir As Integer = CInt(CStr(sender).Split("|"c)(1))

        ' sender is "index|direction"; the entry at id is swapped according to dir, and the same
        ' dir is passed to the carousel reload.
        Impianto.generatori_termoconvettori.swap(id, dir)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, dir)
    End Sub

End Class
