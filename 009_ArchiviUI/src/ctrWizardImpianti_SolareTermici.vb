''' <summary>
''' Lets the user manage the solar-thermal generators of the plant in Impianto: a carousel control
''' lists them and a detail control edits the one that is selected. Carousel events (add, select,
''' delete, duplicate, rename, move) change Impianto.generatori_SolareTermico and then reload the
''' carousel. When the detail control raises Aggiorna, the matching icon is refreshed. Impianto must
''' be assigned before New_Load is called, because every handler reads that list. Each handler
''' starts with On Error Resume Next, so a statement that raises an error is skipped and the rest of
''' the handler still runs.
''' </summary>
Public Class ctrWizardImpianti_SolareTermici
    Public Impianto As clWizardImpianti
    Sub New()
        InitializeComponent()
        ' The detail editor stays hidden until a generator is shown.
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un impianto solare termico")
    End Sub
    ''' <summary>
    ''' Delegates validation to the detail control, passing True, while Registra passes False.
    ''' </summary>
    Function Controllo() As Boolean
        Return CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function

    Function Registra() As Boolean
        ' With no elements in the carousel there is nothing to save, so this counts as success.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto = True Then
            Return True
        End If
        If CtrWizardImpianti_Caldaia1.Controllo(False) = False Then
            Return False
        End If

        Return CtrWizardImpianti_Caldaia1.Registra
    End Function

    Sub New_Load()
        ' The list and the generator kind are assigned before New_Load so that the load sees them.
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Me.Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.SolareTermico
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    ''' <summary>
    ''' Binds the detail control to the element at index id, reloads it, makes it visible and saves
    ''' it straight away.
    ''' </summary>
    Private Sub MostraGeneratore(id As Integer)

        On Error Resume Next

        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_SolareTermico(id)
        CtrWizardImpianti_Caldaia1.new_load()
        CtrWizardImpianti_Caldaia1.Visible = True
        CtrWizardImpianti_Caldaia1.Registra()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi

        On Error Resume Next

        ' Saves the generator currently being edited before a new one is created.
        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If

        Dim f As New TERMOLOG.Strumenti.frmNome
        f.SetAutocomplete(New List(Of String) From {"Pannello", "Impianto solare"})

        ' The default name counts the existing items; with two items it becomes "Impianto solare
        ' 3".
        f.Nome = "Impianto solare " & (Impianto.generatori_SolareTermico.Count() + 1).ToString

        ' The new element is appended, so its index is Count - 1.
        Impianto.generatori_SolareTermico.Add(New clWizardImpianti_Generatore)
        Impianto.generatori_SolareTermico(Impianto.generatori_SolareTermico.Count() - 1).Nome = f.Nome
        MostraGeneratore(Impianto.generatori_SolareTermico.Count() - 1)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato

        On Error Resume Next

        ' The carousel passes the index of the selected element as sender.
        Dim id As Integer = sender
        MostraGeneratore(id)

    End Sub

    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna

        On Error Resume Next

        ' Here the sender is the edited generator object itself.
        Dim Gen As clWizardImpianti_Generatore = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(Gen)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete

        On Error Resume Next

        Dim id As Integer = sender
        ' Only Cancel stops the deletion.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub
        Impianto.generatori_SolareTermico.RemoveAt(id)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_Caldaia1.visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate

        On Error Resume Next

        Dim id As Integer = sender
        Dim nuovo As clWizardImpianti_Generatore = Impianto.generatori_SolareTermico(id).Clone
        ' A fresh GUID keeps the clone distinct from its source.
        nuovo.GUID = System.Guid.NewGuid.ToString

        ' For example, "Impianto solare 1" becomes "Impianto solare 1 (1)".
        nuovo.Nome += " (1)"
        Impianto.generatori_SolareTermico.Add(nuovo)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = nuovo
        CtrWizardImpianti_Caldaia1.new_load()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete

        On Error Resume Next

        ' The sender is "index|text", so "2|Pannello" renames element 2 to Pannello.
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim testo As String = CStr(sender).Split("|")(1)
        Impianto.generatori_SolareTermico(id).Nome = testo

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon

        On Error Resume Next

        ' The sender is "from|to", so "0|3" swaps elements 0 and 3 and reloads the carousel with
        ' 3.
        Dim I1 As Integer = CStr(sender).Split("|")(0)
        Dim I2 As Integer = CStr(sender).Split("|")(1)
        Impianto.generatori_SolareTermico.swap(I1, I2)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, I2)

    End Sub

    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged
        On Error Resume Next
        ' Centres the label in Panel2: a 300-wide panel and a 100-wide label give x = 100, with
        ' the top fixed at 5.
        Dim x As Integer = Panel2.Width - Label1.Width
        x /= 2
        Label1.Location = New System.Drawing.Point(x, 5)
    End Sub

End Class
