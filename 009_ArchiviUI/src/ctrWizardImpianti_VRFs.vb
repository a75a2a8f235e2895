''' <summary>
''' Manages a plant's list of VRF generators, pairing a carousel of entries with a detail editor
''' that is hidden until an entry is selected. Impianto must be set before New_Load, because the
''' carousel and the editor both read and change Impianto.generatori_VRFVRV directly. Carousel
''' events (add, select, delete, duplicate, rename, move) change that list and then reload the
''' carousel. Editor events are passed up to the host through mostraSpot and nascondiSpot or refresh
''' carousel icons.
''' </summary>
Public Class ctrWizardImpianti_VRFs

    Public Impianto As clWizardImpianti
    Public Event mostraSpot()
    Public Event nascondiSpot()

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        Me.InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        CtrWizardImpianti_Caldaia1.Visible = False

        ' The editor stays hidden until MostraGeneratore loads an entry into it.
        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi una VRF")
    End Sub

    Public Function Controllo() As Boolean
        Controllo = CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function

    Public Function Registra() As Boolean
        ' An empty list counts as a successful save, so no validation runs.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto Then Return True
        If CtrWizardImpianti_Caldaia1.Controllo(False) = False Then Return False
        Return CtrWizardImpianti_Caldaia1.Registra
    End Function

    ''' <summary>
    ''' The carousel needs the shared plant and the VRF type before its New_Load, and the first
    ''' entry is selected only after the reload.
    ''' </summary>
    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.VRFVRV
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub MostraGeneratore(ByVal id As Integer)
        ' An invalid id does not stop this routine, because errors are skipped and the remaining
        ' lines still run.
        On Error Resume Next
        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_VRFVRV(id)
        CtrWizardImpianti_Caldaia1.new_load()
        CtrWizardImpianti_Caldaia1.Visible = True
        ' The entry is saved as soon as it is loaded.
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
        ' Saves the current entry before the new one replaces it in the editor.
        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then CtrWizardImpianti_Caldaia1.Registra()
        Dim frm As New TERMOLOG.Strumenti.frmNome
        frm.SetAutocomplete(New List(Of String)({"Generatore", "Pompa di calore", "PDC", "VRF"}))
        ' The name comes from the list size, so adding to a list of two entries gives "VRF 3".
        frm.Nome = "VRF " & (Impianto.generatori_VRFVRV.Count + 1).ToString
        Impianto.generatori_VRFVRV.Add(New clWizardImpianti_Generatore)
        Impianto.generatori_VRFVRV(Impianto.generatori_VRFVRV.Count - 1).Nome = frm.Nome
        ' The new entry is last, so its index is Count - 1.
        MostraGeneratore(Impianto.generatori_VRFVRV.Count - 1)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' The carousel sends the selected index as sender.
        Dim id As Integer = sender
        MostraGeneratore(id)
    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        Dim generatoreDiCalore As clWizardImpianti_Generatore = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(generatoreDiCalore)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = sender
        ' Only a Cancel answer stops the delete.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub
        Impianto.generatori_VRFVRV.RemoveAt(id)

        ' The carousel is rebuilt, the editor is hidden, and the first remaining entry is
        ' selected.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer = sender
        Dim clone As clWizardImpianti_Generatore
        clone = Impianto.generatori_VRFVRV(id).Clone
        ' A new GUID gives the copy its own identity apart from the source.
        clone.GUID = Guid.NewGuid.ToString
        Dim frm As New TERMOLOG.Strumenti.frmNome
        frm.Nome = clone.Nome
        ' The copy is added only on OK, and the form is disposed in either case.
        If frm.ShowDialog = DialogResult.OK Then
            clone.Nome = frm.Nome
            Impianto.generatori_VRFVRV.Add(clone)
            CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
            CtrWizardImpianti_Caldaia1.generatoreDiCalore = clone
            CtrWizardImpianti_Caldaia1.new_load()
        End If
        frm.Dispose()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' sender has the form "index|name", so "2|Esterna" renames entry 2. Text after a second
        ' "|" is dropped.
        Dim id As Integer = CType(sender, String).Split("|")(0)
        Dim nome As String = CType(sender, String).Split("|")(1)
        Impianto.generatori_VRFVRV(id).Nome = nome
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        Dim id As Integer = CType(sender, String).Split("|")(0)
        Dim idNuovo As Integer = CType(sender, String).Split("|")(1)
        Impianto.generatori_VRFVRV.swap(id, idNuovo)
        ' Reloads with idNuovo so the moved entry stays selected.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, idNuovo)
    End Sub

    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged
        On Error Resume Next
        Dim x As Integer
        ' Centres the label in Panel2. With widths of 400 and 100 this gives x = 150.
        x = Panel2.Width - Label1.Width
        x = x / 2
        Label1.Location = New Point(x, 5)
    End Sub


End Class
