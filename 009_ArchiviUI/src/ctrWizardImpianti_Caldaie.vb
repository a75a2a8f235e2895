' Wizard page that manages an installation's boilers: a carousel lists the generators of type
' Caldaia and a detail control edits the one selected. Every carousel action (select, add,
' duplicate, delete, rename, reorder) identifies a generator by its index in
' Impianto.generatori_Caldaie, changes that list, then reloads the carousel or the detail control.
' Before the detail control switches to another generator, the one it shows is registered so its
' edits are kept. Impianto must be set before New_Load runs, because both controls are fed from
' it.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms


Public Class ctrWizardImpianti_Caldaie
    Public Impianto As clWizardImpianti

    Public Sub New()
        InitializeComponent()
        ' Kept hidden until MostraGeneratore gives it a generator to show.
        CtrWizardImpianti_Caldaia1.Visible = False
    End Sub
    Public Function Controllo() As Boolean
        Return CtrWizardImpianti_Caldaia1.Controllo(True)

    End Function
    Public Function Registra() As Boolean
        ' With no generators in the carousel there is nothing to save, so this counts as success.
        If CtrWizardImpianti_CarouselGeneratori1.Vuoto Then Return True
        If Not CtrWizardImpianti_Caldaia1.Controllo(False) Then Return False
        Return CtrWizardImpianti_Caldaia1.Registra()

    End Function

    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.Impianti = Impianto
        CtrWizardImpianti_CarouselGeneratori1.tipo = clWizardImpianti_Generatori.E_GENERATORI.Caldaia
        ' The MoveIcon handler passes the moved item's new index here instead of -1.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub
    Private Sub MostraGeneratore(ByVal id As Integer)
        ' Any failing line, such as an id outside the list, is skipped and execution continues
        ' with the next line.
        On Error Resume Next
        ' Saves the generator shown so far before it is replaced; skipped on first display, when
        ' the control is hidden or empty.
        If CtrWizardImpianti_Caldaia1.Visible AndAlso CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If
        CtrWizardImpianti_Caldaia1.impianto = Impianto
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = Impianto.generatori_Caldaie(id)
        CtrWizardImpianti_Caldaia1.new_load()
        CtrWizardImpianti_Caldaia1.Visible = True
        CtrWizardImpianti_Caldaia1.Registra() 'registra eventiali cambi lingua
        CtrWizardImpianti_CarouselGeneratori1.Label2.Text = Impianto.generatori_Caldaie(id).Nome
    End Sub

#Region "spot"
    Public Event mostraSpot()
    Public Event nascondiSpot()

    ''' <summary>
    ''' Spot requests from the detail control are passed upward unchanged.
    ''' </summary>
    Private Sub mostraSpotl() Handles CtrWizardImpianti_Caldaia1.mostraSpot
        RaiseEvent mostraSpot()
    End Sub
    Private Sub nascondiSpotl() Handles CtrWizardImpianti_Caldaia1.nascondiSpot
        RaiseEvent nascondiSpot()
    End Sub


#End Region

#Region "carousel"

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi
        On Error Resume Next
        If CtrWizardImpianti_Caldaia1.generatoreDiCalore IsNot Nothing Then
            CtrWizardImpianti_Caldaia1.Registra()
        End If
        Dim q As New TERMOLOG.Strumenti.frmNome()
        Dim y As New List(Of String)(New String() {"Generatore", "Caldaia", "Centrale"})
        q.SetAutocomplete(y)
        ' Default name comes from the count, e.g. with two boilers the new one is "Caldaia 3".
        q.Nome = "Caldaia " & (Me.Impianto.generatori_Caldaie.Count + 1).ToString
        ' Appending puts the new generator at index Count - 1, which the following lines rely on.
        Impianto.generatori_Caldaie.Add(New clWizardImpianti_Generatore)
        Impianto.generatori_Caldaie(Impianto.generatori_Caldaie.Count - 1).Nome = q.Nome
        q.Dispose()
        MostraGeneratore(Impianto.generatori_Caldaie.Count - 1)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next
        ' For carousel events, sender carries the item's index rather than the control.
        Dim id As Integer = CInt(sender)
        MostraGeneratore(id)
    End Sub
    Private Sub CtrWizardImpianti_Caldaia1_Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_Caldaia1.Aggiorna
        On Error Resume Next
        Dim gen As clWizardImpianti_Generatore = CType(sender, clWizardImpianti_Generatore)
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(gen)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next
        Dim id As Integer = CInt(sender)
        ' Only Cancel aborts; any other answer deletes.
        If clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        Impianto.generatori_Caldaie.RemoveAt(id) 'tolgo
        ' Removing shifts later indexes down by one, so the carousel is rebuilt and the detail
        ' control hidden, since it may still show the removed generator.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_Caldaia1.Visible = False
        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()

    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next
        Dim k As Integer = CInt(sender)
        Dim c As clWizardImpianti_Generatore = Impianto.generatori_Caldaie(k).Clone()
        ' A fresh GUID separates the copy from the original, and the suffix turns e.g. "Caldaia 1"
        ' into "Caldaia 1 (1)".
        c.GUID = Guid.NewGuid.ToString
        c.Nome = c.Nome + " (1)"
        Impianto.generatori_Caldaie.Add(c)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
        CtrWizardImpianti_Caldaia1.generatoreDiCalore = c
        CtrWizardImpianti_Caldaia1.new_load()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next
        ' sender is an "index|name" string, e.g. "2|Caldaia nord" renames the third boiler; text
        ' after a second "|" is dropped.
        Dim k As Integer = CType(sender, String).Split("|")(0)
        Dim nome As String = CType(sender, String).Split("|")(1)


        Impianto.generatori_Caldaie(k).Nome = nome
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next
        ' sender is "old|new", e.g. "0|2" swaps the first and third boilers and reloads with the
        ' moved item at index 2.
        Dim k As Integer = CType(sender, String).Split("|")(0)
        Dim nNuova As Integer = CType(sender, String).Split("|")(1)
        Impianto.generatori_Caldaie.swap(k, nNuova)
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, nNuova)

    End Sub
#End Region

    Private Sub Label1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.TextChanged
        On Error Resume Next
        ' Centres Label1 horizontally in Panel2 at 5 pixels from the top, e.g. panel 400 wide and
        ' label 120 gives x = 140.
        Dim q As Integer = Me.Panel2.Width - Me.Label1.Width
        q = CInt(q / 2)
        Me.Label1.Location = New Point(q, 5)
    End Sub
End Class
