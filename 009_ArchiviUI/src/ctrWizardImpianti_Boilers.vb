' Manages the list of boiler generators of an installation through two child controls: a carousel
' that lists them and a detail control that edits the one selected. Carousel events (add, select,
' delete, duplicate, rename, move) change Impianto.generatori_Boiler by index and then reload the
' carousel or the detail control. Detail events are relayed to this control's listeners or refresh
' the carousel icon. Impianto must be set before New_Load, which binds the carousel to it and
' selects the first entry.
Imports TERMOLOG.Archivi

Public Class ctrWizardImpianti_Boilers
    Public Impianto As clWizardImpianti
    Public Event mostraSpot()
    Public Event nascondiSpot()

    Public Sub New()
        Me.InitializeComponent()
        ' The detail control stays hidden until MostraGeneratore assigns it a boiler.
        Me.CtrWizardImpianti_Caldaia1.Visible = False
        Me.CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un boiler")

    End Sub
    Public Function Controllo() As Boolean
        Controllo = Me.CtrWizardImpianti_Caldaia1.Controllo(True)

    End Function

    Public Function Registra() As Boolean
        ' With no boilers there is nothing to save, so the page counts as successfully registered.
        If Me.CtrWizardImpianti_CarouselGeneratori1.Vuoto() Then
            Registra = True
            Exit Function
        End If
        ' If validation fails, the method returns False without saving.
        If Not Me.CtrWizardImpianti_Caldaia1.Controllo(False) Then
            Return False
        End If
        Registra = Me.CtrWizardImpianti_Caldaia1.Registra()

    End Function
    Public Sub New_Load()
        Me.CtrWizardImpianti_CarouselGeneratori1.Impianti = Me.Impianto
        ' The type is set before New_Load so the carousel loads boiler entries.
        Me.CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)

        Me.CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub
    ''' <summary>
    ''' id is an index into generatori_Boiler. Because of On Error Resume Next, a bad index or a
    ''' missing object skips the failing steps silently.
    ''' </summary>
    Private Sub MostraGeneratore(ByVal id As Integer)
        On Error Resume Next
        Me.CtrWizardImpianti_Caldaia1.impianto = Me.Impianto
        Me.CtrWizardImpianti_Caldaia1.generatoreDiCalore = Me.Impianto.generatori_Boiler.Item(id)

        ' The connection is recomputed every time a boiler is shown, replacing any stored value.
        ' One unit with one zone gives TUTTE_UI, one unit with several zones gives
        ' UNASOLA_UI_ZONA, and several units give CENTRALE_IDENTICA.
        If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
            If ClGlobal.prog.IstanzaProprieta.gb_numZone = 1 Then
                Me.CtrWizardImpianti_Caldaia1.generatoreDiCalore.connessione = clWizardImpianti_Generatore.E_CONNESSIONE.TUTTE_UI
            Else
                Me.CtrWizardImpianti_Caldaia1.generatoreDiCalore.connessione = clWizardImpianti_Generatore.E_CONNESSIONE.UNASOLA_UI_ZONA
            End If
        Else
            Me.CtrWizardImpianti_Caldaia1.generatoreDiCalore.connessione = clWizardImpianti_Generatore.E_CONNESSIONE.CENTRALE_IDENTICA
        End If

        Me.CtrWizardImpianti_Caldaia1.new_load()
        Me.CtrWizardImpianti_Caldaia1.Visible = True

        ' The boiler is saved right after it is displayed, so the derived connection is stored.
        Me.CtrWizardImpianti_Caldaia1.Registra()

    End Sub
    Private Sub mostraSpotl() Handles CtrWizardImpianti_Caldaia1.mostraSpot
        RaiseEvent mostraSpot()

    End Sub
    Private Sub nascondiSpotl() Handles CtrWizardImpianti_Caldaia1.nascondiSpot
        RaiseEvent nascondiSpot()

    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi
        On Error Resume Next
        ' The boiler currently shown is saved before a new one replaces it in the detail control.
        If Not Me.CtrWizardImpianti_Caldaia1.generatoreDiCalore Is Nothing Then
            Me.CtrWizardImpianti_Caldaia1.Registra()
        End If

        Dim formNome As New TERMOLOG.Strumenti.frmNome
        formNome.SetAutocomplete(New List(Of String)({"Generatore", "Camino", "Stufa"}))
        ' The proposed name is based on the current count: with 2 boilers it is "Boiler  3", with
        ' two spaces.
        formNome.Nome = "Boiler  " & (Me.Impianto.generatori_Boiler.Count + 1).ToString

        Me.Impianto.generatori_Boiler.Add(New clWizardImpianti_Generatore)

        ' The new boiler is the last item, so its index is Count - 1.
        Me.Impianto.generatori_Boiler(Me.Impianto.generatori_Boiler.Count - 1).Nome = formNome.Nome
        formNome.Dispose()

        MostraGeneratore(Me.Impianto.generatori_Boiler.Count - 1)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' sender carries the selected index and is converted implicitly to Integer.
        Dim iTmp As Integer = sender
        Me.MostraGeneratore(iTmp)

    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        ' sender is the boiler object whose data changed.
        Dim temp As clWizardImpianti_Generatore = sender
        Me.CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(temp)

    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim iTmp As Integer = sender
        ' Only Cancel aborts; any other answer deletes the item.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub
        Me.Impianto.generatori_Boiler.RemoveAt(iTmp)

        ' The carousel is reloaded because indices shift after RemoveAt. The detail control is
        ' hidden because its boiler may be the one removed.
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        Me.CtrWizardImpianti_Caldaia1.Visible = False

        Me.CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim iTmp As Integer = sender

        Dim temp As clWizardImpianti_Generatore = Me.Impianto.generatori_Boiler.Item(iTmp).Clone
        ' The copy gets a fresh GUID so it is distinct from the original, and its name gains a
        ' suffix, for example "Boiler 1" becomes "Boiler 1 (1)".
        temp.GUID = Guid.NewGuid.ToString
        temp.Nome &= " (1)"

        Me.Impianto.generatori_Boiler.Add(temp)

        ' Unlike MostraGeneratore, this path neither recomputes the connection nor saves the copy.
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
        Me.CtrWizardImpianti_Caldaia1.generatoreDiCalore = temp
        Me.CtrWizardImpianti_Caldaia1.new_load()


    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' sender has the form "index|text": "2|Boiler A" renames item 2, and any text after a
        ' second "|" is dropped.
        Dim temp() As String = CStr(sender).Split("|"c)
        Dim posizione As Integer = temp(0)
        Dim testo As String = temp(1)

        Me.Impianto.generatori_Boiler.Item(posizione).Nome = testo

    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        ' sender has the form "from|to": "0|3" swaps items 0 and 3, and the carousel is then
        ' reloaded with the destination index.
        Dim temp() As String = CStr(sender).Split("|"c)
        Dim posizione As Integer = temp(0)
        Dim destinazione As Integer = temp(1)

        Me.Impianto.generatori_Boiler.swap(posizione, destinazione)
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load(False, destinazione)


    End Sub


End Class
