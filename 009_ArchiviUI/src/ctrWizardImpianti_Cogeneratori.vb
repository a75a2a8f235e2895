' Edits the micro-cogeneration generators of a shared clWizardImpianti using a carousel of icons
' and one detail editor, CtrWizardImpianti_Caldaia1. The carousel raises events for select, add,
' delete, duplicate, rename and move. Their sender carries either an index or an "index|value"
' string, and the handlers change Impianto.generatori_Cogeneratori and then reload the carousel or
' the editor. Impianto must be assigned before New_Load, which binds it to the carousel and
' selects the first item. The editor's spot events are passed outward, and its Aggiorna event
' refreshes the matching carousel icon.
Imports TERMOLOG.Strumenti

Public Class ctrWizardImpianti_Cogeneratori
    ''' <summary>
    ''' Shared by the carousel and the editor, and read by every handler, so it must be set before
    ''' New_Load runs.
    ''' </summary>
    Public Impianto As clWizardImpianti
    Public Event mostraSpot()
    Public Event nascondiSpot()

    Public Sub New()
        InitializeComponent()
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un cogeneratore")
    End Sub


    Public Function Controllo() As Boolean
        Return CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function

    Public Function Registra() As Boolean
        ' With no cogenerators there is nothing to validate, so saving counts as successful.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto() Then
            Return True
        End If

        If CtrWizardImpianti_Caldaia1.Controllo(False) = False Then
            Return False
        Else
            Return CtrWizardImpianti_Caldaia1.Registra()
        End If
    End Function

    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1) 'last -1 for no selected
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    ''' <summary>
    ''' Binds the generator at index id to the editor, reloads and shows it, then saves it at once.
    ''' Under On Error Resume Next, a failing statement is skipped and the remaining ones still run.
    ''' </summary>
    Private Sub MostraGeneratore(ByVal id As Integer)
        On Error Resume Next
        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_Cogeneratori(id)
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

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(sender As Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi
        On Error Resume Next
        ' Saves the generator currently being edited before the editor is switched to the new one.
        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If

        Dim f As New frmNome
        f.SetAutocomplete(New List(Of String) From {"Generatore", "Pompa di calore", "PDC", "Centrale"})

        ' The default name numbers the new item after the existing ones; with 2 cogenerators it
        ' becomes "Cogeneratore 3".
        f.Nome = "Cogeneratore " + (Impianto.generatori_Cogeneratori.Count + 1).ToString()

        Impianto.generatori_Cogeneratori.Add(New clWizardImpianti_Generatore())
        Impianto.generatori_Cogeneratori(Impianto.generatori_Cogeneratori.Count - 1).Nome = f.Nome
        MostraGeneratore(Impianto.generatori_Cogeneratori.Count - 1)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' For selection, the sender is the carousel index, converted implicitly to Integer.
        Dim id As Integer = sender
        MostraGeneratore(id)
    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As System.EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        Dim g As clWizardImpianti_Generatore = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(g)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = sender

        ' Only Cancel stops the deletion; any other answer deletes the item.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then
            Exit Sub
        End If


        Impianto.generatori_Cogeneratori.RemoveAt(id)
        ' Removing an item shifts the indexes after it, so the carousel is rebuilt with no
        ' selection and the editor is hidden before the first item is selected.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer = sender
        Dim g As clWizardImpianti_Generatore = Impianto.generatori_Cogeneratori(id).Clone()

        ' The copy gets a new GUID so it is distinct from its source, and its name gets a suffix,
        ' e.g. "Cogeneratore 1" becomes "Cogeneratore 1 (1)".
        g.GUID = Guid.NewGuid.ToString()
        g.Nome += " (1)"

        Impianto.generatori_Cogeneratori.Add(g)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
        ' The editor is switched to the new copy.
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = g
        CtrWizardImpianti_Caldaia1.new_load()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' The sender is "index|name"; for "2|Centrale", generator 2 is renamed "Centrale".
        Dim id As Integer = CType(sender, String).Split("|")(0)
        Dim v As String = CType(sender, String).Split("|")(1)
        Impianto.generatori_Cogeneratori(id).Nome = v
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        ' For "0|2", items 0 and 2 are swapped in the list.
        Dim id As Integer = CType(sender, String).Split("|")(0)
        Dim to1 As Integer = CType(sender, String).Split("|")(1)

        Impianto.generatori_Cogeneratori.swap(id, to1)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, to1) 'this way we ensure the focus
    End Sub


    Private Sub Label1_TextChanged(sender As Object, e As System.EventArgs) Handles Label1.TextChanged
        On Error Resume Next
        ' Centres the label horizontally in Panel2 at a fixed top of 5. The Integer /= rounds half
        ' to even: with a width of 301 and a label of 100, 201/2 = 100.5 becomes 100.
        Dim x As Integer = Panel2.Width - Label1.Width
        x /= 2
        Label1.Location = New Point(x, 5)
    End Sub
End Class
