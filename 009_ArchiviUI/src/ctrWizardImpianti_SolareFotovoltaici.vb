''' <summary>
''' Lets the user manage the list Impianto.generatori_SolareFotovoltaico through a carousel of
''' generators and an editor panel that shows one entry at a time. Impianto must be assigned before
''' New_Load, which binds the carousel to it and selects the first item. Carousel events add,
''' select, delete, duplicate, rename or reorder entries by list index and then reload the carousel.
''' MostraGeneratore loads the chosen entry into the editor. Editor events refresh carousel icons,
''' and the editor's spot events are passed on to the parent. Controllo and Registra validate and
''' save through the editor.
''' </summary>
Public Class ctrWizardImpianti_SolareFotovoltaici

    Public Impianto As clWizardImpianti

    Public Sub New()


        InitializeComponent()
        ' The editor stays hidden until MostraGeneratore loads an entry into it.
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un impianto fotovoltaico")


    End Sub

    Public Function Controllo() As Boolean
        Return CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function
    Public Function Registra() As Boolean
        ' With no generators in the carousel there is nothing to save, so saving succeeds without
        ' validating the editor.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto Then
            Return True
        End If
        If Not CtrWizardImpianti_Caldaia1.Controllo(False) Then Return False
        Return CtrWizardImpianti_Caldaia1.Registra
    End Function
    Public Sub New_Load()

        ' The carousel reads its list from Impianto, so Impianto must be set before this call.
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.Fotovoltaico
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo

    End Sub

    Private Sub MostraGeneratore(id As Integer)


        On Error Resume Next
        ' The editor gets both the whole installation and one list entry, picked by its position
        ' id.
        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_SolareFotovoltaico(id)
        CtrWizardImpianti_Caldaia1.new_load()
        CtrWizardImpianti_Caldaia1.Visible = True
        CtrWizardImpianti_Caldaia1.Registra()

    End Sub
    Public Event mostraSpot()
    Public Event nascondiSpot()
    Private Sub mostraSpotl() Handles CtrWizardImpianti_Caldaia1.mostraSpot
        RaiseEvent mostraSpot()
    End Sub
    Private Sub nascondiSpotl() Handles CtrWizardImpianti_Caldaia1.nascondiSpot
        RaiseEvent nascondiSpot()
    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi
        On Error Resume Next
        ' Saves the generator currently in the editor before a new one replaces it.
        If (Not CtrWizardImpianti_Caldaia1.generatoreDiCalore Is Nothing) Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If

        Dim form As New TERMOLOG.Strumenti.frmNome
        form.SetAutocomplete(New List(Of String)({"Impianto", "Fotovoltaico"}))
        ' The default name counts from the list size, so with two existing generators it becomes
        ' "Solare fotovoltaico 3".
        form.Nome = ("Solare fotovoltaico " & (Me.Impianto.generatori_SolareFotovoltaico.Count + 1).ToString)
        Impianto.generatori_SolareFotovoltaico.Add(New clWizardImpianti_Generatore)

        ' The new entry was appended, so index Count - 1 addresses it.
        Impianto.generatori_SolareFotovoltaico(Impianto.generatori_SolareFotovoltaico.Count - 1).nome = form.Nome
        form.Dispose()
        MostraGeneratore(Impianto.generatori_SolareFotovoltaico.Count - 1)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' The carousel passes the selected index as the sender.
        Dim id As Integer = CInt(sender)
        MostraGeneratore(id)


    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        Dim obj As clWizardImpianti_Generatore = CType(sender, clWizardImpianti_Generatore)
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(obj)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = CInt(sender)
        ' Only Cancel stops the deletion; any other answer deletes.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        ' Removing an entry shifts the indices of later entries, so the carousel is rebuilt and
        ' the editor hidden before the first entry is selected.
        Impianto.generatori_SolareFotovoltaico.RemoveAt(id)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer = CInt(sender)
        Dim Nuovo As clWizardImpianti_Generatore = Impianto.generatori_SolareFotovoltaico(id).Clone()
        ' The clone gets a fresh GUID, and its name gets " (1)" appended, so "Solare fotovoltaico
        ' 1" becomes "Solare fotovoltaico 1 (1)".
        Nuovo.GUID = Guid.NewGuid.ToString
        Nuovo.Nome &= " (1)"
        Impianto.generatori_SolareFotovoltaico.Add(Nuovo)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Nuovo
        CtrWizardImpianti_Caldaia1.new_load()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' The sender has the form "index|text", so "2|Nord" renames entry 2 to "Nord".
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim test As String = CStr(sender).Split("|")(1)
        Impianto.generatori_SolareFotovoltaico(id).Nome = test
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        ' The sender has the form "from|to". After the swap the carousel reloads with id2, the
        ' moved item's new position.
        Dim id1 As Integer = CStr(sender).Split("|")(0)
        Dim id2 As Integer = CStr(sender).Split("|")(1)
        Impianto.generatori_SolareFotovoltaico.swap(id1, id2)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, id2)
    End Sub

    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged
        On Error Resume Next
        ' Centers Label1 horizontally in Panel2 at a top offset of 5. A panel 400 wide and a label
        ' 100 wide give a left edge of 150.
        Dim y As Integer = Panel2.Width - Label1.Width
        y = y / 2
        Label1.Location = New Point(y, 5)
    End Sub
End Class
