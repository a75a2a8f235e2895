''' <summary>
''' Edits the plant's list of gas or oil water heaters held in
''' Impianto.generatori_ScaldaAcqua_GasGasolio, pairing a carousel that lists them with a detail
''' editor that shows one at a time. Impianto must be assigned before New_Load, which passes it and
''' the heater type to the carousel and selects the first entry. Carousel events add, select,
''' delete, duplicate, rename or reorder entries by list index and then reload the carousel. The
''' editor's Aggiorna event refreshes a carousel icon, and its spot events are passed on to this
''' control's owner.
''' </summary>
Public Class ctrWizardImpianti_ScaldaAcquaGases
    Public Impianto As clWizardImpianti 'queste info
    Event mostraSpot()
    Event nascondiSpot()

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' The editor stays hidden until a heater is selected or added, because MostraGeneratore is
        ' what makes it visible.
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi uno scalda acqua a gas o gasolio")
    End Sub


    Public Function Controllo() As Boolean
        Dim ok As Boolean
        ' Validation goes through the detail editor with the flag True, while Registra calls it
        ' with False.
        ok = CtrWizardImpianti_Caldaia1.Controllo(True)
        Return ok
    End Function

    Public Function Registra() As Boolean
        ' With no heaters in the carousel there is nothing to save, so this counts as success
        ' without checking the editor.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto() Then Return True
        If CtrWizardImpianti_Caldaia1.Controllo(False) = False Then
            Return False
        End If

        Return CtrWizardImpianti_Caldaia1.Registra()
    End Function

    Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        ' The type has to be set before the carousel's New_Load so that it loads this kind of
        ' generator.
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio
        CtrWizardImpianti_CarouselGeneratori1.New_Load()
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub
    ''' <summary>
    ''' id is an index into the heater list; the editor gets the whole plant plus that heater, is
    ''' reloaded and shown, and then saves straight away.
    ''' </summary>
    Private Sub MostraGeneratore(id As Integer)
        On Error Resume Next
        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_ScaldaAcqua_GasGasolio(id)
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
        Dim frm As New TERMOLOG.Strumenti.frmNome
        ' The heater currently shown is saved before the editor switches to the new one.
        If (Not CtrWizardImpianti_Caldaia1.generatoreDiCalore Is Nothing) Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If

        frm.SetAutocomplete(New List(Of String) From {"Generatore", "Scaldaacqua"})
        ' The default name counts the heaters already present, so with two heaters the new one is
        ' "Scalda acqua a gas 3".
        frm.Nome = "Scalda acqua a gas " & (Impianto.generatori_ScaldaAcqua_GasGasolio.Count + 1).ToString
        Impianto.generatori_ScaldaAcqua_GasGasolio.Add(New clWizardImpianti_Generatore)

        ' The new heater was appended, so it sits at index Count - 1.
        Impianto.generatori_ScaldaAcqua_GasGasolio(Impianto.generatori_ScaldaAcqua_GasGasolio.Count - 1).Nome = frm.Nome
        MostraGeneratore(Impianto.generatori_ScaldaAcqua_GasGasolio.Count - 1)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        Dim id As Integer = sender
        MostraGeneratore(id)
    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        Dim generatore As clWizardImpianti_Generatore
        generatore = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(generatore)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = sender

        ' Only Cancel stops the deletion; any other answer deletes the entry.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' Removing an entry shifts the indices after it, so the carousel is rebuilt and the editor
        ' hidden before the first entry is selected again.
        Impianto.generatori_ScaldaAcqua_GasGasolio.RemoveAt(id)
        CtrWizardImpianti_CarouselGeneratori1.New_Load()
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer = sender
        Dim gen As clWizardImpianti_Generatore

        gen = Impianto.generatori_ScaldaAcqua_GasGasolio(id).Clone
        ' The copy gets a fresh GUID so it is not the same heater as the original, and " (1)" is
        ' appended to its name, e.g. "Caldaia" becomes "Caldaia (1)".
        gen.GUID = Guid.NewGuid.ToString()
        gen.Nome &= " (1)"

        Impianto.generatori_ScaldaAcqua_GasGasolio.Add(gen)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(True)
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = gen
        CtrWizardImpianti_Caldaia1.new_load()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' sender holds "index|name", so "2|Boiler" renames the heater at index 2 to "Boiler".
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim nome As String = CStr(sender).Split("|")(1)
        Impianto.generatori_ScaldaAcqua_GasGasolio(id).Nome = nome
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        Dim id, newid As Integer
        ' sender holds "from|to", so "0|3" swaps heaters 0 and 3, and the carousel is then
        ' reloaded with the new position.
        id = CStr(sender).Split("|")(0)
        newid = CStr(sender).Split("|")(1)
        Impianto.generatori_ScaldaAcqua_GasGasolio.swap(id, newid)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(, newid)
    End Sub
End Class
