''' <summary>
''' A user control that pairs a carousel of all-air generators with a single detail editor, both
''' working on the shared Impianto.generatori_TuttaAria list. New_Load must run after Impianto is
''' set, since it hands that object to the carousel and then selects the first entry. Carousel
''' events (add, select, delete, duplicate, rename, move) change the list by index and then reload
''' the carousel or the editor. The editor's mostraSpot and nascondiSpot events are raised again to
''' this control's own listeners.
''' </summary>
Public Class ctrWizardImpianti_TuttariaS
#Region "Dichiarazioni"

    ''' <summary>
    ''' Shared with both child controls, so list changes made here show in the carousel after its
    ''' New_Load.
    ''' </summary>
    Public Impianto As ArchiviUI.clWizardImpianti
    Public Event mostraSpot()
    Public Event nascondiSpot()
#End Region

    Public Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ctrWizardImpianti_Tuttaria1.Visible = False

        CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi un generatore")
        Me.CentraTesto()
    End Sub

    Public Function Controllo() As Boolean

        Return ctrWizardImpianti_Tuttaria1.Controllo(True)

    End Function
    Public Function Registra() As Boolean

        ' An empty carousel counts as success, so no validation runs.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto Then Return True
        If (Not ctrWizardImpianti_Tuttaria1.Controllo(False)) Then Return False
        Return ctrWizardImpianti_Tuttaria1.Registra

    End Function

    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.Tuttaria
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
        Me.CentraTesto()

    End Sub

    ''' <summary>
    ''' Copied into the editor each time a generator is shown or duplicated.
    ''' </summary>
    Public SoloPDC As Boolean

#Region "Private Sub"

    Private Sub MostraGeneratore(ByVal id As Integer)

        ' A failing step is skipped and the rest still run.
        On Error Resume Next
        ctrWizardImpianti_Tuttaria1.impianto = Impianto
        ctrWizardImpianti_Tuttaria1.generatoreDiCalore = Impianto.generatori_TuttaAria(id)
        ctrWizardImpianti_Tuttaria1.soloPDC = SoloPDC
        ctrWizardImpianti_Tuttaria1.New_Load()
        ctrWizardImpianti_Tuttaria1.Visible = True
        ctrWizardImpianti_Tuttaria1.Registra()

    End Sub
    Private Sub mostraSpotl() Handles ctrWizardImpianti_Tuttaria1.mostraSpot

        RaiseEvent mostraSpot()

    End Sub

    Private Sub nascondiSpotl() Handles ctrWizardImpianti_Tuttaria1.nascondiSpot

        RaiseEvent nascondiSpot()
    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi

        On Error Resume Next

        ' Saves the generator being edited before the new one takes the editor.
        If IsNothing(ctrWizardImpianti_Tuttaria1.generatoreDiCalore) = False Then ctrWizardImpianti_Tuttaria1.Registra()

        Dim frmNome As New TERMOLOG.Strumenti.frmNome
        ' With two generators the default name is "Impianto a tutt'aria 3".
        frmNome.Nome = "Impianto a tutt'aria " & (Me.Impianto.generatori_TuttaAria.Count + 1).ToString

        frmNome.SetAutocomplete(New List(Of String)({
                                "Generatore",
                                "Caldaia",
                                "Centrale",
                                "Impianto a tutt'aria"}))


        Me.Impianto.generatori_TuttaAria.Add(New clWizardImpianti_Generatore)
        Me.Impianto.generatori_TuttaAria(Me.Impianto.generatori_TuttaAria.Count - 1).Nome = frmNome.Nome
        ' The new item is last, so its index is Count - 1.
        Me.MostraGeneratore(Me.Impianto.generatori_TuttaAria.Count - 1)
        Registra()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato

        On Error Resume Next
        Dim id As Integer = sender
        Me.MostraGeneratore(id)

    End Sub

    Private Sub ctrWizardImpianti_Tuttaria1_Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrWizardImpianti_Tuttaria1.Aggiorna

        On Error Resume Next
        Dim gen As clWizardImpianti_Generatore = sender
        Me.CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(gen)

    End Sub


    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete

        On Error Resume Next
        Dim id As Integer = sender

        ' Only a Cancel answer stops the delete.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub
        Me.Impianto.generatori_TuttaAria.RemoveAt(id)
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        Me.ctrWizardImpianti_Tuttaria1.Visible = False
        Me.CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate

        On Error Resume Next
        Dim id As Integer = sender
        Dim Generatore As clWizardImpianti_Generatore = Me.Impianto.generatori_TuttaAria(id).Clone

        ' The clone gets a new GUID so it is not tied to the source generator.
        Generatore.GUID = Guid.NewGuid.ToString

        ' "Caldaia" becomes "Caldaia (1)".
        Generatore.Nome &= " (1)"
        Me.Impianto.generatori_TuttaAria.Add(Generatore)

        ' Unlike delete and add, this reload passes True, and the editor is then loaded with the
        ' clone.
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
        Me.ctrWizardImpianti_Tuttaria1.generatoreDiCalore = Generatore
        ctrWizardImpianti_Tuttaria1.soloPDC = Me.SoloPDC
        Me.ctrWizardImpianti_Tuttaria1.New_Load()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete

        On Error Resume Next
        ' The sender is a string "index|name"; "2|Centrale" renames item 2 to "Centrale".
        Dim indice As Integer = CStr(sender).Split("|")(0)
        Dim nome As String = CStr(sender).Split("|")(1)
        Me.Impianto.generatori_TuttaAria(indice).Nome = nome

    End Sub
    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon

        On Error Resume Next

        ' The sender is "origin|destination"; "0|3" swaps items 0 and 3.
        Dim origine As Integer = CStr(sender).Split("|")(0)
        Dim destinazione As Integer = CStr(sender).Split("|")(1)

        Me.Impianto.generatori_TuttaAria.swap(origine, destinazione)
        ' Passes the destination index where the other reloads pass -1.
        Me.CtrWizardImpianti_CarouselGeneratori1.New_Load(False, destinazione)
    End Sub
    Private Sub CentraTesto()

        On Error Resume Next
        Dim xx As Integer
        xx = Me.Panel2.Width - Me.Label1.Width
        ' Integer assignment rounds half to even: panel 300 and label 101 give 199 / 2 = 99.5,
        ' stored as 100.
        xx = xx / 2
        Me.Label1.Location = New System.Drawing.Point(xx, 5)

    End Sub
#End Region

End Class
