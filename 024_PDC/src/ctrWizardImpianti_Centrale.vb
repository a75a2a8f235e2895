''' <summary>
''' Keeps the project's list of generators in step with a carousel of icons and with an editor panel
''' for one generator, and moves the wizard forward or back. Carousel events for add, select,
''' delete, duplicate, rename and reorder change frmMAIN.ilProgetto.generatori by index, then reload
''' the carousel or show an entry through MostraGeneratore. The editor's Registra is called before
''' switching entries or leaving the page, so edits are written back to the current generator.
''' New_Load shows generator 0 only on its first call, which the fatto flag tracks. Most handlers
''' use On Error Resume Next, so a failing step is skipped and the remaining steps still run.
''' </summary>
Public Class ctrWizardImpianti_Centrale

    Public Event Avanti(sender As Object, e As EventArgs)
    Public Event Indietro(sender As Object, e As EventArgs)

#Region "Gestione pulsanti salta"
    Private Sub CtrWizardImpianti_CarouselGeneratori1_Aggiungi(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Aggiungi
        On Error Resume Next

        ' Stores the edits of the generator now in the editor before a new one takes its place.
        If CtrWizardImpianti_PDC1.generatoreDiCalore IsNot Nothing Then CtrWizardImpianti_PDC1.Registra()

        With New TERMOLOG.Strumenti.frmNome
            .SetAutocomplete(New List(Of String) From {"Generatore", "Pompa di calore", "PDC", "Centrale"})
            ' The suggested name uses count plus one: with two generators already in the list, the
            ' new one is named "PDC 3".
            .Nome = "PDC " & (frmMAIN.ilProgetto.generatori.Count + 1).ToString

            Dim gdc As New ProgettoPDC.clWizardImpianti_Generatore
            ' Only when hoH2O is true is the system set to PDCAria; otherwise the generator keeps
            ' its default system.
            If frmMAIN.ilProgetto.generatori.hoH2O Then gdc.Sistema = ProgettoPDC.clWizardImpianti_Generatore.E_SISTEMA_GENERAZIONE.PDCAria

            frmMAIN.ilProgetto.generatori.Add(gdc)
            gdc.Nome = .Nome
            gdc.Tipo = ProgettoPDC.clWizardImpianti_Generatori.E_GENERATORI.PDC

            ' The new generator was appended, so its index is Count - 1.
            MostraGeneratore(frmMAIN.ilProgetto.generatori.Count - 1)
        End With
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Selezionato(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Selezionato
        On Error Resume Next

        ' The carousel passes the generator's index as the sender, and it is converted to Integer
        ' here.
        Dim id As Integer = sender
        MostraGeneratore(id)
    End Sub

    Private Sub CtrWizardImpianti_PDC1_Aggiorna(sender As Object, e As EventArgs) Handles CtrWizardImpianti_PDC1.Aggiorna
        On Error Resume Next

        Dim pdc As ProgettoPDC.clWizardImpianti_Generatore = sender
        CtrWizardImpianti_CarouselGeneratori1.AggiornaIcona(pdc)
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Delete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Delete
        On Error Resume Next

        Dim id As Integer = sender
        ' Only a Cancel answer stops the delete; any other answer goes on.
        If ArchiviUI.clWizardImpianti_Helper.Domanda("Cancello l'elemento?") = MsgBoxResult.Cancel Then Exit Sub

        frmMAIN.ilProgetto.generatori.RemoveAt(id)
        ' After removal the carousel is reloaded with -1 and the editor is hidden until
        ' SelezionaPrimo picks an entry.
        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, -1)
        CtrWizardImpianti_PDC1.Visible = False

        CtrWizardImpianti_CarouselGeneratori1.SelezionaPrimo()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_Duplicate(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.Duplicate
        On Error Resume Next

        Dim id As Integer = sender
        Dim gen As ProgettoPDC.clWizardImpianti_Generatore = frmMAIN.ilProgetto.generatori(id).Clone

        ' The clone gets a fresh GUID so the copy differs from its source, and its name gains a
        ' suffix, e.g. "PDC 1" becomes "PDC 1 (1)".
        gen.GUID = Guid.NewGuid.ToString
        gen.Nome &= " (1)"
        frmMAIN.ilProgetto.generatori.Add(gen)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)

        CtrWizardImpianti_PDC1.generatoreDiCalore = gen
        CtrWizardImpianti_PDC1.new_load()
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_EditingComplete(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.EditingComplete
        On Error Resume Next

        ' The sender is text of the form "index|name", e.g. "2|Centrale" renames generator 2 to
        ' "Centrale".
        Dim id As Integer = CStr(sender).Split("|")(0)
        Dim nome As String = CStr(sender).Split("|")(1)

        frmMAIN.ilProgetto.generatori(id).Nome = nome
    End Sub

    Private Sub CtrWizardImpianti_CarouselGeneratori1_MoveIcon(sender As Object, e As EventArgs) Handles CtrWizardImpianti_CarouselGeneratori1.MoveIcon
        On Error Resume Next

        ' The sender is "from|to", e.g. "0|3" swaps generators 0 and 3 and then reloads the
        ' carousel with 3.
        Dim from As Integer = CStr(sender).Split("|")(0)
        Dim toid As Integer = CStr(sender).Split("|")(1)

        Call frmMAIN.ilProgetto.generatori.swap(from, toid)

        CtrWizardImpianti_CarouselGeneratori1.New_Load(False, toid)
    End Sub

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click, btnIndietro.Click
        ' Registra runs before either event, so the editor's changes are stored before the wizard
        ' changes page.
        Registra()
        Select Case True
            Case sender Is btnAvanti
                RaiseEvent Avanti(Me, New EventArgs)
            Case sender Is btnIndietro
                RaiseEvent Indietro(Me, New EventArgs)
        End Select
    End Sub


#End Region

    Private Sub MostraGeneratore(id As Integer)
        On Error Resume Next

        CtrWizardImpianti_PDC1.generatoreDiCalore = frmMAIN.ilProgetto.generatori(id)
        CtrWizardImpianti_PDC1.new_load()
        CtrWizardImpianti_PDC1.Visible = True

        ' Registra is called straight after loading, so the editor's current values are written to
        ' the generator just shown.
        CtrWizardImpianti_PDC1.Registra()

        lblNOme.Text = frmMAIN.ilProgetto.generatori(id).Nome
    End Sub

    ''' <summary>
    ''' Set after the first New_Load, so later reloads keep the current editor content instead of
    ''' jumping back to generator 0.
    ''' </summary>
    Private fatto As Boolean

    Public Sub Registra()
        CtrWizardImpianti_PDC1.Registra()
    End Sub

    Public Sub New_Load()
        CtrWizardImpianti_CarouselGeneratori1.New_Load(True, -1)
        If fatto = False Then MostraGeneratore(0)

        fatto = True
    End Sub

    ''' <summary>
    ''' Goes through the button click so that Registra and the Indietro event run just as they do
    ''' for a user click.
    ''' </summary>
    Public Sub GoBack()
        btnIndietro.PerformClick()
    End Sub
    Public Sub GoForward()
        btnAvanti.PerformClick()
    End Sub


    Public Sub sistema()
    End Sub

    Public Function hafocus() As Boolean
        ' Reports whether the carousel has keyboard focus.
        Return CtrWizardImpianti_CarouselGeneratori1.Focused
    End Function


End Class
