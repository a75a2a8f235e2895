' Manages the list of geothermal heat pumps on an Impianto. A carousel shows the pumps and one
' Caldaia editor shows the selected pump. Impianto must be set before New_Load, which binds the
' carousel to generatori_PDCGEO and selects the first entry. Carousel events (add, select, delete,
' duplicate, rename, move) work on the list by index and then reload the carousel. Before another
' pump is loaded, the editor writes back the one it holds. The editor's spot events are passed
' outward, and its Aggiorna event refreshes that pump's carousel icon.
#Region "Imports"

Imports System.Drawing.Design
Imports DevComponents.DotNetBar


#End Region

Public Class ctrWizardImpianti_PDCGeotermiche

    ''' <summary>
    ''' Shared by the carousel and the editor. Must be assigned before New_Load.
    ''' </summary>
    Public Impianto As clWizardImpianti


    Public Event mostraSpot()
    Public Event nascondiSpot()


#Region "Init"

    Public Sub New()

        InitializeComponent()

        ' The editor stays hidden until MostraGeneratore puts a pump in it.
        CtrWizardImpianti_Caldaia1.Visible = False

        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi una PDC geotermica")


    End Sub

    Public Function Controllo() As Boolean

        Return CtrWizardImpianti_Caldaia1.Controllo(True)

    End Function

    ''' <summary>
    ''' An empty carousel counts as success, with nothing to save. Otherwise the editor's pump must
    ''' pass Controllo(False) before it is saved.
    ''' </summary>
    Public Function Registra() As Boolean

        If CtrWizardImpianti_CarouselGeneratori1.Vuoto Then
            Return True
        Else
            If CtrWizardImpianti_Caldaia1.Controllo(False) = False Then Return False

            Return CtrWizardImpianti_Caldaia1.Registra
        End If

    End Function

    Public Sub New_Load()

        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.Geotermia
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)

        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()


    End Sub

    ''' <summary>
    ''' id is an index into generatori_PDCGEO. Because of On Error Resume Next, an out-of-range id
    ''' only skips the failing lines and raises no error.
    ''' </summary>
    Private Sub MostraGeneratore(id As Integer)

        On Error Resume Next


        ' The pump being edited is written back before the next one is loaded, so its edits are
        ' kept.
        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then CtrWizardImpianti_Caldaia1.Registra()

        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_PDCGEO(id)
        CtrWizardImpianti_Caldaia1.new_load()
        CtrWizardImpianti_Caldaia1.Visible = True

        ' Saving right after loading writes the editor's values into the pump it now shows.
        CtrWizardImpianti_Caldaia1.Registra()

    End Sub

#End Region

#Region "Eventi"

    Private Sub mostraSpotl() Handles CtrWizardImpianti_Caldaia1.mostraSpot

        RaiseEvent mostraSpot()

    End Sub
    Private Sub nascondiSpotl() Handles CtrWizardImpianti_Caldaia1.nascondiSpot

        RaiseEvent nascondiSpot()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi

        On Error Resume Next

        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then CtrWizardImpianti_Caldaia1.Registra()

        Dim frm As New TERMOLOG.Strumenti.frmNome

        frm.SetAutocomplete(New List(Of String)({"Generatore", "Pompa di calore", "PDC", "Centrale"}))

        ' The default name counts the existing pumps. For example, with two pumps already present
        ' it becomes "PDC geotermica 3".
        frm.Nome = "PDC geotermica " & (Impianto.generatori_PDCGEO.Count + 1).ToString


        Impianto.generatori_PDCGEO.Add(New clWizardImpianti_Generatore)
        ' The new pump is the last element, so its index is Count - 1.
        Impianto.generatori_PDCGEO(Impianto.generatori_PDCGEO.Count - 1).Nome = frm.Nome


        MostraGeneratore(Impianto.generatori_PDCGEO.Count - 1)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato

        On Error Resume Next

        ' The carousel passes the selected index as sender.
        Dim id As Integer = sender

        MostraGeneratore(id)

    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna

        On Error Resume Next

        Dim x As clWizardImpianti_Generatore = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(x)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete

        On Error Resume Next

        Dim id As Integer = sender

        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub
        ' Nothing is removed if the user picks Cancel. After a removal the carousel is rebuilt and
        ' the editor is hidden, because its pump may be the one deleted.
        Impianto.generatori_PDCGEO.RemoveAt(id)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)

        CtrWizardImpianti_Caldaia1.Visible = False

        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate

        On Error Resume Next


        Dim id As Integer = sender

        ' The copy gets a fresh GUID so it differs from its source. Its name gains a suffix, so
        ' "PDC geotermica 1" becomes "PDC geotermica 1 (1)".
        Dim dup As clWizardImpianti_Generatore = Impianto.generatori_PDCGEO(id).Clone

        dup.GUID = Guid.NewGuid.ToString
        dup.Nome &= " (1)"

        Impianto.generatori_PDCGEO.Add(dup)

        ' After the reload, the editor is pointed at the copy.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)

        CtrWizardImpianti_Caldaia1.generatoreDiCalore = dup
        CtrWizardImpianti_Caldaia1.new_load()



    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete

        On Error Resume Next

        ' sender has the form "index|name". For example, "2|Sonda" renames the pump at index 2.
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim nome As String = CStr(sender).Split("|")(1)
        Impianto.generatori_PDCGEO(id).Nome = nome

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon

        On Error Resume Next

        ' sender has the form "id|targetid". For example, "0|2" swaps pumps 0 and 2, and the
        ' carousel reloads with 2 passed in.
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim targetid As Integer = CStr(sender).Split("|")(1)

        Impianto.generatori_PDCGEO.swap(id, targetid)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, targetid)

    End Sub

    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged

        On Error Resume Next

        ' Centres the label horizontally in Panel2 at a fixed top of 5. For example, a panel 400
        ' wide and a label 150 wide place the label at x = 125.
        Dim w1 As Integer = (Panel2.Width - Label1.Width)
        w1 /= 2
        Label1.Location = New Point(w1, 5)

    End Sub

#End Region

End Class
