' Edits the list of split generators held in Impianto.generatori_Split, with a carousel listing
' them and a detail control (CtrWizardImpianti_Caldaia1) editing one at a time. Carousel events
' carry item indexes, and the handlers use those indexes to add, select, delete, duplicate, rename
' or reorder entries in that shared list. Impianto must be assigned before New_Load runs. Showing
' a generator, or adding a new one, also saves the generator in the detail control. The detail
' control's spot events are raised again by this control to its own listeners.
Imports TERMOLOG
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar


Public Class ctrWizardImpianti_Splits

   Public Impianto As clWizardImpianti

   Public Event mostraSpot()
   Public Event nascondiSpot()

   ''' <summary>
   ''' The detail control stays hidden until a generator is shown.
   ''' </summary>
   Public Sub New()

      ' This call is required by the designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
      CtrWizardImpianti_Caldaia1.Visible = False



      CtrWizardImpianti_CarouselGeneratori1.settaTestoNuovoElemento("Aggiungi uno split")
   End Sub

   Public Function Controllo() As Boolean
      ' Validation passes True, while Registra passes False before saving.
      Return CtrWizardImpianti_Caldaia1.Controllo(True)
   End Function

   Public Function Registra() As Boolean

      ' An empty carousel means there is nothing to save, so this counts as success and validation
      ' is skipped.
      If CtrWizardImpianti_CarouselGeneratori1.Vuoto Then Return True

      If Not CtrWizardImpianti_Caldaia1.Controllo(False) Then
         Return False
      End If

      Return CtrWizardImpianti_Caldaia1.Registra()

   End Function

   Sub New_Load()
      CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto

      CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.Split
      CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
      CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

   End Sub

   Private Sub MostraGeneratore(ByVal id As Integer)

      ' Errors are ignored and execution goes on to the next statement, so an invalid id does not
      ' stop the rest of the method.
      On Error Resume Next

      CtrWizardImpianti_Caldaia1.impianto = Impianto
      CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_Split(id)

      ' visualizzo il generatore aggiunto
      CtrWizardImpianti_Caldaia1.new_load()
      CtrWizardImpianti_Caldaia1.Visible = True

      ' The generator is saved as soon as it is displayed.
      CtrWizardImpianti_Caldaia1.Registra()


   End Sub

   Private Sub mostraSpotl() Handles CtrWizardImpianti_Caldaia1.mostraSpot
      RaiseEvent mostraSpot()
   End Sub
   Private Sub nascondiSpotl() Handles CtrWizardImpianti_Caldaia1.nascondiSpot
      RaiseEvent nascondiSpot()
   End Sub


   Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi

      On Error Resume Next

      ' è un salvataggio implicito
      If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
         CtrWizardImpianti_Caldaia1.Registra()
      End If

      Dim frm As New frmNome
      frm.SetAutocomplete(New List(Of String)(New String() {"Generatore", "Pompa di calore", "PDC", "Centrale"}))


      ' The name is built from the count before the add, so with two splits the new one is named
      ' "Split 3".
      frm.Nome = "Split " + (Impianto.generatori_Split.Count + 1).ToString

      Impianto.generatori_Split.Add(New clWizardImpianti_Generatore)
      Impianto.generatori_Split(Impianto.generatori_Split.Count - 1).Nome = frm.Nome

      ' The new generator was appended, so its index is Count - 1.
      MostraGeneratore(Impianto.generatori_Split.Count - 1)

   End Sub

   Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato

      On Error Resume Next

      ' The carousel passes the selected index as sender.
      Dim iGeneratore As Integer = sender
      MostraGeneratore(iGeneratore)

   End Sub

   Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
      On Error Resume Next
      Dim gen As clWizardImpianti_Generatore = DirectCast(sender, clWizardImpianti_Generatore)
      ' The sender is the edited generator, and its icon in the carousel is refreshed from it.
      Me.CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(gen)
   End Sub

   Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete

      On Error Resume Next

      Dim iGeneratore As Integer = sender

      ' Only Cancel aborts the delete. Any other answer removes the item.
      If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub


      Impianto.generatori_Split.RemoveAt(iGeneratore)

      ' After removal the carousel is rebuilt and the detail control hidden, because the indexes
      ' may have shifted.
      CtrWizardImpianti_CarouselGeneratori1.New_Load(False, 0)
      CtrWizardImpianti_Caldaia1.Visible = False
      CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()


   End Sub

   Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate

      On Error Resume Next

      Dim iGeneratore As Integer = sender
      Dim generatore As clWizardImpianti_Generatore = DirectCast(Impianto.generatori_Split.Item(iGeneratore).Clone, clWizardImpianti_Generatore)

      ' The clone gets a new GUID so it stays distinct from its source, and "Split 1" becomes
      ' "Split 1 (1)".
      generatore.GUID = Guid.NewGuid.ToString
      generatore.Nome &= " (1)"

      Impianto.generatori_Split.Add(generatore)
      CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)

      CtrWizardImpianti_Caldaia1.generatoreDiCalore = generatore
      CtrWizardImpianti_Caldaia1.new_load()

   End Sub
   Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete

      On Error Resume Next

      ' The sender is "index|name", so "2|Split A" renames the generator at index 2.
      Dim iGeneratore As Integer = CStr(sender).Split("|"c)(0)
      Dim Nome As String = CStr(sender).Split("|"c)(1)

      Impianto.generatori_Split(iGeneratore).Nome = Nome

   End Sub

   Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon

      On Error Resume Next

      ' The sender is "index|newIndex". The two list entries are swapped, then the carousel is
      ' rebuilt with NewIndex passed in.
      Dim index As Integer = CStr(sender).Split("|"c)(0)
      Dim NewIndex As Integer = CStr(sender).Split("|"c)(1)

      Impianto.generatori_Split.swap(index, NewIndex)

      CtrWizardImpianti_CarouselGeneratori1.New_Load(False, NewIndex)

   End Sub


   Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged
      On Error Resume Next

      ' This centres the label in Panel2. With a width of 300 and a label of 101, 199 / 2 = 99.5,
      ' which rounds to the even 100 when stored as an Integer.
      Dim topLoc As Integer = Me.Panel2.Width - Me.Label1.Width
      topLoc = topLoc / 2
      Me.Label1.Location = New Point(topLoc, 5)
   End Sub
End Class
