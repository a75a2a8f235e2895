' Edits the warm-air generators of a plant: a carousel lists the entries of
' Impianto.generatori_AriaCalda, and an embedded boiler editor shows the selected one. Carousel
' events (add, select, delete, duplicate, rename, move) change that list by index and then reload
' the carousel or the editor. The editor's Aggiorna event refreshes the matching carousel icon.
' Impianto must be set before New_Load, which passes it to the carousel and selects the first
' entry.
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti
Public Class ctrWizardImpianti_ArieCalde
    Public Impianto As clWizardImpianti
    Public Event mostraSpot()

    Public Event nascondiSpot()


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' The editor stays hidden until MostraGeneratore binds a generator to it and makes it
        ' visible.
        Me.CtrWizardImpianti_Caldaia1.Visible = False
        Me.CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un generatore di aria calda")
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub
    ''' <summary>
    ''' Validation is delegated to the editor with True, while Registra calls it with False before
    ''' saving.
    ''' </summary>
    Public Function Controllo() As Boolean
        Return Me.CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function

    Public Function Registra() As Boolean
        ' With no generators in the carousel there is nothing to save, so success is returned
        ' without checking the editor.
        If Me.CtrWizardImpianti_CarouselGeneratori1.Vuoto Then Return True
        If Not Me.CtrWizardImpianti_Caldaia1.Controllo(False) Then Return False
        Return Me.CtrWizardImpianti_Caldaia1.Registra

    End Function

    Public Sub New_Load()
        Me.CtrWizardImpianti_CarouselGeneratori1.Impianti = Me.Impianto
        Me.CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.AriaCalda
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load()
        Me.CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub


    ''' <summary>
    ''' The generator already on screen is saved before the editor is rebound to entry id. The new
    ''' one is then loaded, shown and saved once. Under On Error Resume Next, a failing step such as
    ''' an out-of-range id is skipped and the rest still run.
    ''' </summary>
    Private Sub MostraGeneratore(id As Integer)
        On Error Resume Next
        ' On the first selection the editor is hidden or empty, so there is nothing to save yet.
        If Me.CtrWizardImpianti_Caldaia1.Visible AndAlso Not Me.CtrWizardImpianti_Caldaia1.generatoreDiCalore Is Nothing Then
            Me.CtrWizardImpianti_Caldaia1.Registra()
        End If
        Me.CtrWizardImpianti_Caldaia1.impianto = Me.Impianto
        Me.CtrWizardImpianti_Caldaia1.generatoreDiCalore = Me.Impianto.generatori_AriaCalda(id)
        Me.CtrWizardImpianti_Caldaia1.new_load()
        Me.CtrWizardImpianti_Caldaia1.Visible = True
        Me.CtrWizardImpianti_Caldaia1.Registra()
    End Sub

    Private Sub mostraSpotl() Handles CtrWizardImpianti_Caldaia1.mostraSpot
        RaiseEvent mostraSpot()
    End Sub

    Private Sub nascondiSpotl() Handles CtrWizardImpianti_Caldaia1.nascondiSpot
        RaiseEvent nascondiSpot()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi
        On Error Resume Next
        If Not Me.CtrWizardImpianti_Caldaia1.generatoreDiCalore Is Nothing Then
            Me.CtrWizardImpianti_Caldaia1.Registra()
        End If
        Dim fn As New frmNome()

        fn.SetAutocomplete(New List(Of String) From {"Generatore", "Caldaia"})

        ' The default name counts the existing entries plus one. With two generators, the new one
        ' is "Generatore di aria calda 3". The form is never shown, so this name is used as it
        ' stands.
        fn.Nome = "Generatore di aria calda " & (Me.Impianto.generatori_AriaCalda.Count + 1).ToString

        Me.Impianto.generatori_AriaCalda.Add(New clWizardImpianti_Generatore)
        Me.Impianto.generatori_AriaCalda(Me.Impianto.generatori_AriaCalda.Count - 1).Nome = fn.Nome
        fn.Dispose()
        Me.Impianto.generatori_AriaCalda(Me.Impianto.generatori_AriaCalda.Count - 1).Tipo = clWizardImpianti_Generatori.E_GENERATORI.AriaCalda
        Me.MostraGeneratore(Me.Impianto.generatori_AriaCalda.Count - 1)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' The carousel passes the selected list index as sender.
        Dim id As Integer = sender
        Me.MostraGeneratore(id)
    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        Dim gen As clWizardImpianti_Generatore = sender
        Me.CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(gen)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = sender
        ' Only Cancel stops the deletion; any other answer removes the entry.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub
        Me.Impianto.generatori_AriaCalda.RemoveAt(id)
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load()
        ' The editor may still hold the removed generator, so it is hidden until the first
        ' remaining entry is selected.
        Me.CtrWizardImpianti_Caldaia1.Visible = False
        Me.CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer = sender
        Dim gen As clWizardImpianti_Generatore = Me.Impianto.generatori_AriaCalda(id).Clone
        ' The clone gets a new GUID and a " (1)" suffix so that it is a distinct generator from
        ' its source.
        gen.GUID = System.Guid.NewGuid.ToString
        gen.Nome &= " (1)"
        Me.Impianto.generatori_AriaCalda.Add(gen)
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load(True)
        Me.CtrWizardImpianti_Caldaia1.generatoreDiCalore = gen
        Me.CtrWizardImpianti_Caldaia1.new_load()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' sender is "index|name"; for example, "2|Caldaia" renames entry 2 to Caldaia.
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim nome As String = CStr(sender).Split("|")(1)
        Me.Impianto.generatori_AriaCalda(id).Nome = nome
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        ' sender is "index|index"; for example, "0|3" swaps entries 0 and 3, and the carousel is
        ' reloaded with 3 passed as its position.
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim id2 As Integer = CStr(sender).Split("|")(1)
        Me.Impianto.generatori_AriaCalda.swap(id, id2)
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load(False, id2)
    End Sub
End Class
