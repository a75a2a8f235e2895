''' <summary>
''' Manages the list of refrigeration machines held in Impianto.generatori_MacchineFrigo, using a
''' carousel to pick entries and an editor control to edit them. Carousel events for add, select,
''' delete, duplicate, rename and move change that list by index and then reload the carousel. The
''' editor is pointed at the chosen entry and saved before switching away from it. New_Load must run
''' after Impianto is assigned, because it hands that object to the carousel. Spot events from the
''' editor are passed on outward, and editor updates refresh the matching carousel icon.
''' </summary>
Public Class ctrWizardImpianti_MacchineFrigorifere
    Public Impianto As clWizardImpianti 'impianto da gestire
    Public Event mostraSpot()
    Public Event nascondiSpot()
    Public Sub New()
        InitializeComponent()
        ' The editor stays hidden until a machine is selected or added.
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi una Macchina frigorifera")

    End Sub
    Public Function Controllo() As Boolean
        ' Validation is left to the editor, while Registra calls the same check with False instead
        ' of True.
        Controllo = CtrWizardImpianti_Caldaia1.Controllo(True)

    End Function
    Public Function Registra() As Boolean
        ' An empty carousel counts as success, so saving with no machines never consults the
        ' editor.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto() Then
            Registra = True
        ElseIf Not CtrWizardImpianti_Caldaia1.Controllo(False) Then
            Registra = False
        Else
            Registra = CtrWizardImpianti_Caldaia1.Registra
        End If

    End Function
    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        ' The carousel is filled first, and then the first item is selected.
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub
    Private Sub MostraGeneratore(ByVal id As Integer)
        ' If a step fails, for example because id is out of range, the error is ignored and the
        ' rest of the block still runs.
        On Error Resume Next
        With CtrWizardImpianti_Caldaia1
            .impianto = Impianto
            .generatoreDiCalore = Impianto.generatori_MacchineFrigo(id)
            .new_load()
            .soloMacchinaFrigorifera()

            .Visible = True
            ' The freshly loaded entry is saved through the editor right away.
            .Registra()
        End With


    End Sub
    Private Sub mostraSpotl() Handles CtrWizardImpianti_Caldaia1.mostraSpot
        RaiseEvent mostraSpot()

    End Sub
    Private Sub nascondiSpotl() Handles CtrWizardImpianti_Caldaia1.nascondiSpot
        RaiseEvent nascondiSpot()

    End Sub


    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi
        On Error Resume Next
        ' The machine currently in the editor is saved before the editor moves to the new one.
        If Not CtrWizardImpianti_Caldaia1.generatoreDiCalore Is Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If
        'finestra di richiesta nome

        Dim f As New TERMOLOG.Strumenti.frmNome()
        f.SetAutocomplete(New List(Of String)({"Generatore", "Pompa di calore", "PDC", "Centrale"}))
        ' The default name is numbered from the current count, so with 2 machines it ends in "3".
        f.Nome = "Macchina frigorifera " & (Impianto.generatori_MacchineFrigo.Count + 1).ToString
        ' The new entry is appended, so its index is Count - 1 in the next lines.
        Impianto.generatori_MacchineFrigo.Add(New clWizardImpianti_Generatore)
        Impianto.generatori_MacchineFrigo.Item(Impianto.generatori_MacchineFrigo.Count - 1).Nome = f.Nome
        MostraGeneratore(Impianto.generatori_MacchineFrigo.Count - 1)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        'mostra generatore selezionato
        On Error Resume Next
        Dim id As Integer
        ' The carousel passes the item index as sender, and it is converted implicitly here.
        id = sender
        MostraGeneratore(id)

    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next

        'aggiorna l'icona nel caroush
        Dim GEN As clWizardImpianti_Generatore
        GEN = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(GEN)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer
        id = sender
        ' Only a Cancel answer stops the deletion.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = vbCancel Then
            Exit Sub
        End If
        Impianto.generatori_MacchineFrigo.RemoveAt(id)
        ' The carousel is reloaded so its indices match the shortened list, and the editor is
        ' hidden because it may still hold the removed entry.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        'imposto visibiolo falso dell'editor
        CtrWizardImpianti_Caldaia1.Visible = False

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim id As Integer
        Dim generatore As clWizardImpianti_Generatore
        id = sender
        'duplica
        generatore = CType(Impianto.generatori_MacchineFrigo.Item(id).Clone, clWizardImpianti_Generatore)
        ' The copy gets a new GUID so that it is distinct from its source, and its name gains a
        ' suffix, e.g. "Macchina frigorifera 2 (1)".
        generatore.GUID = Guid.NewGuid.ToString
        generatore.Nome &= " (1)"
        Impianto.generatori_MacchineFrigo.Add(generatore)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
        'assegno a ctrl per l'editor
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = generatore
        CtrWizardImpianti_Caldaia1.new_load()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        Dim s As String
        Dim id As Integer
        Dim newname As String
        s = sender
        ' Sender carries "index|name", e.g. "0|Centrale" renames entry 0 to Centrale.
        id = s.Split("|")(0)
        newname = s.Split("|")(1)
        Impianto.generatori_MacchineFrigo(id).Nome = newname

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        Dim sourceId As Integer
        Dim targetId As Integer
        Dim s As String
        'recupera la sorgente e la destinazione
        s = sender
        ' Sender carries "source|target", e.g. "2|0" swaps entries 2 and 0, then the carousel
        ' reloads using index 0.
        sourceId = s.Split("|")(0)
        targetId = s.Split("|")(1)
        Impianto.generatori_MacchineFrigo.swap(sourceId, targetId)
        'si ricaricano gli elementi del carousel
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, targetId)

    End Sub

    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged
        On Error Resume Next
        Dim i As Integer
        ' This centres the label horizontally in Panel2, e.g. panel 300 and label 100 give x =
        ' 100, and CInt rounds 50.5 to 50.
        i = Panel2.Width - Label1.Width
        i = CInt(i / 2)
        Label1.Location = New Point(i, 5)

    End Sub
End Class
