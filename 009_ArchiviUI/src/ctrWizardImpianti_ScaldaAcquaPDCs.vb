''' <summary>
''' A user control for editing the plant's list of heat-pump water heaters in
''' Impianto.generatori_ScaldaAcqua_pdc. A carousel lists the entries and raises the add, select,
''' delete, duplicate, rename and move events handled here, while a detail editor shows and saves
''' the chosen entry. Impianto must be set before New_Load, because the handlers index straight into
''' its list. Before a new entry is added, the editor saves the one it currently shows. Show and
''' hide spot events from the editor are passed on unchanged to this control's host.
''' </summary>
Public Class ctrWizardImpianti_ScaldaAcquaPDCs

    Public Impianto As clWizardImpianti

    Public Event mostraSpot()
    Public Event nascondiSpot()

    Public Sub New()

        InitializeComponent()

        ' The editor stays hidden until a generator is picked; MostraGeneratore is what makes it
        ' visible.
        CtrWizardImpianti_Caldaia1.Visible = False

        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi uno scalda acqua a pompa di calore")

    End Sub
    Public Function Controllo() As Boolean
        '-----------------------------------------------------
        'Funzione che controlla i dati inseriti dall'utente.
        'Controllo() = True    -->   Registrazione permessa
        'Controllo() = False   -->   Registrazione non permessa;
        '							 i dati non sono validi
        '-----------------------------------------------------
        Controllo = CtrWizardImpianti_Caldaia1.Controllo(True)

    End Function
    Public Function Registra() As Boolean
        '-----------------------------------------------------
        'Funzione che registra i dati inseriti dall'utente.
        'Registra() = True   -->  Registrazione avvenuta
        '							con successo
        'Registra() = False  -->  Registrazione non avvenuta;
        '							 i dati non sono validi
        '-----------------------------------------------------
        If (CtrWizardImpianti_CarouselGeneratori1.Vuoto()) Then Return True

        ' An empty carousel has already returned True above, so a plant with no water heaters
        ' still saves; otherwise the editor must validate before its Registra runs.
        If (Not CtrWizardImpianti_Caldaia1.Controllo(False)) Then Return False

        Return CtrWizardImpianti_Caldaia1.Registra()

    End Function
    Public Sub New_Load()
        ' The carousel gets the plant and the generator type before it is loaded.
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)

        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub MostraGeneratore(ByVal id As Integer)
        ' Any error, such as an id outside the list, is skipped, and the remaining steps still
        ' run, including making the editor visible.
        On Error Resume Next

        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_ScaldaAcqua_pdc(id)
        CtrWizardImpianti_Caldaia1.new_load()
        CtrWizardImpianti_Caldaia1.Visible = True

        ' Saving straight after loading writes the editor's current values back into the generator
        ' just shown.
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


        ' The generator already in the editor is saved first, so its edits survive when the editor
        ' switches to the new one.
        If (CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing) Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If

        Dim nuovoNome As New TERMOLOG.Strumenti.frmNome
        nuovoNome.SetAutocomplete(New List(Of String) From {"Generatore", "Scaldaacqua"})
        ' The default name counts from the size before the add: with two heaters, the new one is
        ' named "Scalda acqua a PDC 3".
        nuovoNome.Nome = "Scalda acqua a PDC " & (Impianto.generatori_ScaldaAcqua_pdc.Count + 1).ToString
        Impianto.generatori_ScaldaAcqua_pdc.Add(New clWizardImpianti_Generatore)
        Impianto.generatori_ScaldaAcqua_pdc(Impianto.generatori_ScaldaAcqua_pdc.Count - 1).Nome = nuovoNome.Nome

        ' The new generator was appended, so it sits at index Count - 1.
        MostraGeneratore(Impianto.generatori_ScaldaAcqua_pdc.Count - 1)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next

        ' The carousel sends the selected index as sender, and it is converted to Integer here.
        Dim id As Integer = sender

        MostraGeneratore(id)
    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        ' Here sender is the edited generator itself, whose carousel icon is refreshed.
        Dim generatore As clWizardImpianti_Generatore = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(generatore)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim index As Integer = sender
        ' Only Cancel stops the delete; any other answer removes the entry.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub

        Impianto.generatori_ScaldaAcqua_pdc.RemoveAt(index)
        ' After the reload the editor is hidden, since it may still point at the removed
        ' generator, and the first remaining entry is then selected.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim index As Integer = sender

        Dim generatoreDaDuplicare As clWizardImpianti_Generatore = Impianto.generatori_ScaldaAcqua_pdc(index).Clone
        ' The copy gets a fresh GUID and a " (1)" suffix, so "Scalda acqua a PDC 2" becomes
        ' "Scalda acqua a PDC 2 (1)".
        generatoreDaDuplicare.GUID = Guid.NewGuid.ToString
        generatoreDaDuplicare.Nome += " (1)"

        Impianto.generatori_ScaldaAcqua_pdc.Add(generatoreDaDuplicare)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)

        ' The editor is pointed at the copy and reloaded, but neither its plant nor its visibility
        ' is set again here.
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = generatoreDaDuplicare
        CtrWizardImpianti_Caldaia1.new_load()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' Here sender is a string "index|name", so "0|Boiler" renames entry 0 to "Boiler".
        Dim index As Integer = CStr(sender).Split("|")(0)
        Dim nuovoNome As String = CStr(sender).Split("|")(1)
        Impianto.generatori_ScaldaAcqua_pdc(index).Nome = nuovoNome

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        ' Here sender is "index|verso", so "2|1" gives index 2 and verso 1; both go to swap, and
        ' verso also goes to the carousel reload.
        Dim index As Integer = CStr(sender).Split("|")(0)

        Dim verso As Integer = CStr(sender).Split("|")(1)


        Impianto.generatori_ScaldaAcqua_pdc.swap(index, verso)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, verso)

    End Sub
End Class
