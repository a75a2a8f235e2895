' A user control for editing the hybrid generators in Impianto.generatori_ibridi. A carousel shows
' one icon per list entry, and a boiler editor control edits the selected entry. Carousel events
' (add, select, delete, duplicate, rename, move) change the list and reload the carousel. The
' editor is then pointed at the chosen generator, after the one it was showing has been saved.
' Impianto must be set before New_Load, and the editor's spot events are passed on to the
' container.
Imports TERMOLOG.Strumenti

Public Class ctrWizardImpianti_Ibridi
    ''' <summary>
    ''' Shared by the carousel and the editor. It must be assigned before New_Load and before any
    ''' carousel event fires.
    ''' </summary>
    Public Impianto As clWizardImpianti

    Public Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un generatore ibrido")
    End Sub

    ''' <summary>
    ''' Validation is delegated to the editor, so it covers only the generator currently loaded
    ''' there.
    ''' </summary>
    Public Function Controllo() As Boolean
        Return CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function

    Event mostraSpot()
    Event nascondiSpot()
    Public Function Registra() As Boolean
        ' With no generators there is nothing to validate, so saving succeeds.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto Then
            Return True
        End If
        ' The editor's generator must pass Controllo(False) before Registra runs, and either
        ' failure returns False.
        If Not CtrWizardImpianti_Caldaia1.Controllo(False) Then
            Return False
        ElseIf Not CtrWizardImpianti_Caldaia1.Registra() Then
            Return False
        End If
        Return True

    End Function
    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.Ibrido
        ' The carousel is rebuilt from the list with no preselected index. The first icon is then
        ' selected.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub
    ''' <summary>
    ''' id is an index into Impianto.generatori_ibridi.
    ''' </summary>
    Private Sub MostraGeneratore(ByVal id As Integer)
        'scelta from carousel

        On Error Resume Next
        ' The generator already on screen is saved before the editor switches, so its edits are
        ' not lost. A hidden editor is skipped, as after a delete.
        If CtrWizardImpianti_Caldaia1.Visible AndAlso CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If
        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_ibridi(id)
        CtrWizardImpianti_Caldaia1.new_load()
        CtrWizardImpianti_Caldaia1.Visible = True
        ' The newly loaded generator is saved straight away.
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
        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If
        Dim frm As New frmNome
        frm.SetAutocomplete(New List(Of String)({"Generatore", "Pompa di calore", "PDC", "Centrale"}))
        ' The default name counts the new entry. With 2 generators it becomes "Ibrido 3".
        frm.Nome = "Ibrido " & (Impianto.generatori_ibridi.Count + 1).ToString

        Impianto.generatori_ibridi.Add(New clWizardImpianti_Generatore)
        Impianto.generatori_ibridi(Impianto.generatori_ibridi.Count - 1).Nome = frm.Nome
        ' Count - 1 is the index of the entry just added.
        MostraGeneratore(Impianto.generatori_ibridi.Count - 1)

    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' For selection, sender carries the index itself.
        Dim id As Integer = sender
        MostraGeneratore(id)
    End Sub
    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        ' Here sender is the edited generator, whose carousel icon is refreshed.
        Dim generatore As clWizardImpianti_Generatore = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(generatore)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = sender
        ' Only Cancel aborts; any other answer deletes.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Impianto.generatori_ibridi.RemoveAt(id)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        ' Removal shifts later indices. The editor is hidden so the next selection does not save
        ' the removed generator.
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer = sender

        Dim x As clWizardImpianti_Generatore = Impianto.generatori_ibridi(id).Clone()
        ' The clone gets its own GUID and a " (1)" suffix, so "Ibrido 1" becomes "Ibrido 1 (1)".
        x.GUID = Guid.NewGuid.ToString
        x.Nome &= " (1)"

        Impianto.generatori_ibridi.Add(x)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)

        ' The editor switches to the copy without saving the generator it was showing.
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = x
        CtrWizardImpianti_Caldaia1.new_load()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' sender is "index|name". For example, "2|Caldaia" renames entry 2, and any text after a
        ' second "|" is dropped.
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim ricevuto As String = CStr(sender).Split("|")(1)

        Impianto.generatori_ibridi(id).Nome = ricevuto
    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        ' sender is "source|destination". After the swap, the carousel reloads with the
        ' destination selected.
        Dim sourceId As Integer = CStr(sender).Split("|")(0)
        Dim DestinationId As Integer = CStr(sender).Split("|")(1)

        Impianto.generatori_ibridi.swap(sourceId, DestinationId)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, DestinationId)

    End Sub
    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged
        On Error Resume Next
        ' Centres the label horizontally in Panel2. A 300-wide panel and a 100-wide label give x =
        ' 100.
        Dim x As Integer = Panel2.Width - Label1.Width
        x = x / 2
        Label1.Location = New Point(x, 5)
    End Sub
End Class
