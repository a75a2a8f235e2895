''' <summary>
''' A user control that pairs a carousel of electric convector generators with a detail editor taken
''' from the boiler control, both working on the plant held in Impianto. New_Load must run after
''' Impianto is set, because it hands the plant and the generator type to the carousel and then
''' selects the first item. Carousel events for add, select, delete, duplicate, rename and move edit
''' the plant's generatori_radiatioriEl list by index and show the chosen generator in the editor.
''' The editor's spot events are passed outward, and its Aggiorna event refreshes the matching
''' carousel icon.
''' </summary>
Public Class ctrWizardImpianti_TermoconvettoriElettrici

    'Dichiarazioni
    Public Impianto As clWizardImpianti

    Public Event mostraSpot()
    Public Event nascondiSpot()

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un termoconvettore elettrico")


    End Sub

    ''' <summary>
    ''' Validation is delegated to the editor with True, while Registra passes False before saving.
    ''' </summary>
    Public Function Controllo() As Boolean
        Return CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function

    Public Function Registra() As Boolean

        ' A plant with no convectors counts as saved, with no validation of the editor.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto Then
            Return True
        End If

        If CtrWizardImpianti_Caldaia1.Controllo(False) = False Then
            Return False
        End If

        Return CtrWizardImpianti_Caldaia1.Registra

    End Function

    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico
        ' Rebuilds the carousel from the list; MoveIcon passes the moved index here in place of
        ' -1.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub MostraGeneratore(ByVal id As Integer)
        ' If any step fails, it is skipped and the steps after it still run.
        On Error Resume Next

        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_radiatioriEl(id)
        CtrWizardImpianti_Caldaia1.new_load()
        CtrWizardImpianti_Caldaia1.Visible = True
        ' Saving straight after loading writes the editor's values back into the generator just
        ' shown.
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
        ' Saves the generator currently in the editor before the editor is pointed at the new one.
        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If

        '--------- CHIEDO UN NOME --------
        Dim frmNome As New TERMOLOG.Strumenti.frmNome

        frmNome.SetAutocomplete(New List(Of String) From {"Generatore",
                                                          "Termoconvettore",
                                                          "Radiatore elettrico"})
        ' The proposed name counts from the list size, so with 2 convectors it is "Termoconvettore
        ' 3".
        frmNome.Nome = "Termoconvettore " & (Impianto.generatori_radiatioriEl.Count + 1).ToString

        Impianto.generatori_radiatioriEl.Add(New clWizardImpianti_Generatore)
        Impianto.generatori_radiatioriEl(Impianto.generatori_radiatioriEl.Count - 1).Nome = frmNome.Nome

        ' The new generator was appended, so its index is Count - 1.
        MostraGeneratore(Impianto.generatori_radiatioriEl.Count - 1)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato

        On Error Resume Next

        Dim index As Integer
        ' The carousel passes the selected index as the sender.
        index = CInt(sender)

        MostraGeneratore(index)

    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna

        On Error Resume Next

        Dim g As clWizardImpianti_Generatore

        g = CType(sender, clWizardImpianti_Generatore)

        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(g)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete

        On Error Resume Next

        Dim id As Integer

        id = CInt(sender)

        ' Only Cancel stops the deletion; any other answer goes ahead.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub

        Impianto.generatori_radiatioriEl.RemoveAt(id)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)

        CtrWizardImpianti_Caldaia1.Visible = False

        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate

        On Error Resume Next

        Dim id As Integer

        id = CInt(sender)

        Dim g As clWizardImpianti_Generatore

        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If

        ' The clone gets a fresh GUID so it is distinct from its source, and "Termoconvettore 1"
        ' becomes "Termoconvettore 1 (1)".
        g = CType(Impianto.generatori_radiatioriEl(id).Clone, clWizardImpianti_Generatore)
        g.GUID = Guid.NewGuid.ToString
        g.Nome &= " (1)"

        Impianto.generatori_radiatioriEl.Add(g)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)

        ' The copy is loaded into the editor directly, without the save step that MostraGeneratore
        ' performs.
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = g
        CtrWizardImpianti_Caldaia1.new_load()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete

        On Error Resume Next

        Dim id As Integer
        Dim nomeNuovo As String

        ' The sender is "index|name", so "2|Bagno" renames item 2 to "Bagno"; a name containing
        ' "|" keeps only the part before it.
        id = CInt(CStr(sender).Split("|"c)(0))
        nomeNuovo = CStr(sender).Split("|"c)(1)
        Impianto.generatori_radiatioriEl(id).Nome = nomeNuovo

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon

        On Error Resume Next

        Dim fromIndex, toIndex As Integer

        ' The sender is "from|to", so "0|3" swaps items 0 and 3 and then rebuilds the carousel
        ' with 3.
        fromIndex = CInt(CStr(sender).Split("|"c)(0))
        toIndex = CInt(CStr(sender).Split("|"c)(1))

        'Swap
        Impianto.generatori_radiatioriEl.swap(fromIndex, toIndex)

        'Rigenera
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, toIndex)

    End Sub

End Class
