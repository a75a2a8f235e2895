''' <summary>
''' Wizard Impianti - Controllo principale gestione Generatori (Pompe di Calore)
''' </summary>
Public Class ctrWizardImpianti_PDCs
    ''' <summary>
    ''' Must be assigned before New_Load, which hands it to the carousel; every handler below reads
    ''' generatori_PDC from it.
    ''' </summary>
    Public Impianto As clWizardImpianti

    Event mostraSpot()
    Event nascondiSpot()
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        CtrWizardImpianti_Caldaia1.Visible = False

        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi una PDC")

    End Sub

    Public Function Controllo() As Boolean
        Return CtrWizardImpianti_Caldaia1.Controllo(True)
    End Function

    Public Function Registra() As Boolean
        ' With no heat pumps there is nothing to validate or save, so an empty list counts as
        ' success.
        If (CtrWizardImpianti_CarouselGeneratori1.Vuoto) Then Return True
        If (CtrWizardImpianti_Caldaia1.Controllo(False) = False) Then Return False

        Return CtrWizardImpianti_Caldaia1.Registra()
    End Function

    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.PDC
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)

        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub MostraGeneratore(id As Integer)
        ' Any failing line is skipped and the next still runs, so the editor is shown even if the
        ' lookup by id fails.
        On Error Resume Next


        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_PDC(id)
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

    ''' <summary>
    ''' Richiesta di impostazione di un nuovo generatore da parte del
    ''' carousel secondario
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi
        On Error Resume Next

        'Faccio una registrazione "rapida" del vecchio generatore così da catturare eventuali modifiche prima di aggiungere il successivo
        If (CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing) Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If

        'Aggiungo un nuovo generatore con nome predefinito
        Dim frm As New TERMOLOG.Strumenti.frmNome
        frm.SetAutocomplete(New List(Of String)({"Generatore", "Pompa di calore", "PDC", "Centrale"}))
        ' The number is taken before Add, so with 2 pumps already present the new one is named
        ' "PDC 3".
        frm.Nome = "PDC " + (Impianto.generatori_PDC.Count + 1).ToString
        Impianto.generatori_PDC.Add(New clWizardImpianti_Generatore)
        ' Count - 1 is the item just added.
        Impianto.generatori_PDC(Impianto.generatori_PDC.Count - 1).Nome = frm.Nome

        'Seleziono l'ultimo (quello che ho aggiunto)
        MostraGeneratore(Impianto.generatori_PDC.Count - 1)


    End Sub

    ''' <summary>
    ''' Richiesta di selezione di un certo elemento del carousel secondario
    ''' Mostro il dettaglio dell'elemento selezionato
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next

        Dim index As Integer = CInt(sender)

        'Mostro il generatore di indice right == sender
        MostraGeneratore(index)


    End Sub

    ''' <summary>
    ''' Richiesta di aggiornamento icona dovuto a una modifica effettuata
    ''' sull'elemento
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna

        On Error Resume Next

        Dim gen As clWizardImpianti_Generatore = CType(sender, clWizardImpianti_Generatore)

        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(gen)

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim index As Integer = CInt(sender)

        'Richiedo conferma, perchè perdo quello che ho fatto
        If (clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel) Then
            Exit Sub
        End If

        'Elmino l'elemento con indice "right" e poi reimposto il carousel 
        Impianto.generatori_PDC.RemoveAt(index)

        'Ricarico la lista
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        ' The editor may still hold the removed generator, so it is hidden until a new selection
        ' fills it.
        CtrWizardImpianti_Caldaia1.Visible = False


        'Seleziono il primo
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub


    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next

        'Eseguo il duplica dell'elemento corrente e rimpiazzo il nome
        Dim index As Integer = CInt(sender)
        Dim x As clWizardImpianti_Generatore = CType(Impianto.generatori_PDC(index).Clone(), clWizardImpianti_Generatore)
        ' The copy gets its own GUID so it is not tied to the original's identity.
        x.GUID = Guid.NewGuid.ToString
        'Aggiorno nome
        x.Nome &= " (1)"

        'Aggiungo alla lista
        Impianto.generatori_PDC.Add(x)

        'Rifaccio bind
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)

        'Mostro l'elemento appena aggiunto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = x
        CtrWizardImpianti_Caldaia1.new_load()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next

        ' The carousel sends "index|name", e.g. "2|PDC Nord"; only the text between the first and
        ' second "|" is kept as the name.
        Dim index As Integer = CStr(sender).Split("|")(0)
        Dim nome As String = CStr(sender).Split("|")(1)

        'Aggiorno il nome dell'impianto all'indice giusto
        Impianto.generatori_PDC(index).Nome = nome

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next

        ' Sent as "origin|destination", e.g. "0|3" swaps the first and fourth items.
        Dim indexOrig As Integer = CStr(sender).Split("|")(0)
        Dim indexDest As Integer = CStr(sender).Split("|")(1)

        'Richiesta di swap da parte del control grafico 
        Impianto.generatori_PDC.swap(indexOrig, indexDest)

        'Redraw
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, indexDest)
    End Sub

    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged
        On Error Resume Next
        Dim x As Integer = Panel2.Width - Label1.Width
        ' Assigning the division to an Integer rounds to even, so a 5-pixel gap gives x = 2.
        x = x / 2
        Label1.Location = New Point(x, 5)
    End Sub
End Class
