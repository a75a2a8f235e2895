' Event handlers for the main ribbon form. They pass commands from the application menu and from
' the Condominio and Contabilizzazione tabs to the form's shared helpers and to the tree control
' CtrAlbero1. Most handlers change the model held in ilCondo and then make the same change in the
' tree, so the two must be updated together and in the same order. Editor controls report saved
' items through their Registrato events, which refresh the matching tree node. The import, wizard,
' print and export commands first call Abilitazione_Test and show a demo message instead of acting
' when it returns True.
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports System.IO
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports DevComponents.DotNetBar.Metro
Imports TERMOLOG.WordProcessor

Namespace TERMOLOG.Contabilizzazione
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Property & campi"
    ' the project of the temp folder, made on first use (notes)
    Private prog As Archivi.clProgetto


#End Region

#Region "Tab Contabilizzazione"


    ''' <summary>
    ''' Each Registrato handler receives the GUID of the item just saved in an editor control. It
    ''' asks the tree to refresh the node at the matching level, so the tree reflects the edit.
    ''' </summary>
    Private Sub CtrContabilizzazione_Generatore1_Registrato(guid As String) Handles CtrContabilizzazione_Generatore1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_GENERATORE, guid)
    End Sub

    Private Sub CtrContabilizzazione_UI1_Registrato(guid As String) Handles CtrContabilizzazione_UI1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_UI, guid)
    End Sub

    Private Sub CtrContabilizzazione_Vettore1_Registrato(guid As String) Handles CtrContabilizzazione_Vettore1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_VETTORE, guid)
    End Sub
    ''' <summary>
    ''' Season levels pass a key built from a section tag, a pipe and the GUID, for example
    ''' "STAGIONE_VETTORI|" followed by the GUID. The contabilizzazione levels above pass the bare
    ''' GUID instead.
    ''' </summary>
    Private Sub CtrStagione_Vettori1_Registrato(guid As String) Handles CtrStagione_Vettori1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.STAGIONE_VETTORI, "STAGIONE_VETTORI|" & guid)
    End Sub
    Private Sub CtrStagione_Generatori1_Registrato(guid As String) Handles CtrStagione_Generatori1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.STAGIONE_GENERATORI, "STAGIONE_GENERATORI|" & guid)
    End Sub
    Private Sub CtrStagione1_Registrato(guid As String) Handles CtrStagione1.Registrato
        CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.STAGIONE, "STAGIONE_DATIGEN|" & guid)
    End Sub


#End Region

#Region "SuperTab"

    ''' <summary>
    ''' On Error Resume Next skips any statement that fails. The project is still saved at the end
    ''' even if the notes dialog fails.
    ''' </summary>
    Private Sub btnSuperTab_Note_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Note.Click
        On Error Resume Next

        ' The project for FolderTemp is created on the first click and reused on later clicks. Its
        ' Revisioni is assigned to the dialog, and the project is saved only after the dialog
        ' closes.
        If prog Is Nothing Then prog = New Archivi.clProgetto(FolderTemp, False)
        Dim frm As New Archivi.frmNote(FolderTemp)
        frm.LeRevisioni = prog.Revisioni
        frm.ShowDialog()
        ' The dialog is not in a Using block, so it is disposed explicitly after it closes.
        frm.Dispose()
        prog.Salva(False)
    End Sub

    Private Sub btnSuperTab_Licenza_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Licenza.Click

        ' The wait cursor covers the whole license routine and is reset once the routine returns.
        Me.Cursor = Cursors.WaitCursor
        Abilitazione.Licenza()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnSuperTab_VideoCORSO_Click(sender As Object, e As EventArgs) Handles btnSuperTab_VideoCORSO.Click
        Supporto.AvviaVideoCorso()
    End Sub

    Private Sub btnSupertab_Nuovo_Click(sender As Object, e As EventArgs) Handles btnSupertab_Nuovo.Click

        IO_Nuovo(False)

    End Sub

    Private Sub btnSuperTab_Condividi_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Condividi.Click

        ' The current work is saved first so the attachment holds its latest state. The file path
        ' is then checked because the save may not have produced a file, in which case the user is
        ' asked to save before sharing.
        IO_Salva(False)

        If System.IO.File.Exists(nomeFileCondo) Then

            Me.Cursor = Cursors.WaitCursor
            ' The MAPI helper opens a mail compose window with the file attached. The subject uses
            ' only the file name, not its folder.
            Dim myMail As New Strumenti.SendFileTo.MAPI
            myMail.AddAttachment(nomeFileCondo)
            myMail.SendMailPopup("Condivisione di " & System.IO.Path.GetFileName(nomeFileCondo), "")
            Me.Cursor = Cursors.Default

        Else
            MsgBox("Devi prima salvare il lavoro corrente", MsgBoxStyle.Information, cTxtAttenzione)
        End If
    End Sub

    Private Sub btnSuperTab_Salva_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Salva.Click

        ' The application menu popup is closed before the save runs.
        ApplicationButton1.ClosePopup()
        IO_Salva(False)

    End Sub

    Private Sub btnSuperTab_Esci_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Esci.Click

        Application.Exit()

    End Sub

    Private Sub btnSupertab_SalvaConNome_Click(sender As Object, e As EventArgs) Handles btnSupertab_SalvaConNome.Click

        ApplicationButton1.ClosePopup()
        ' True selects the save-as path, while the plain Salva button passes False.
        IO_Salva(True)

    End Sub
    Private Sub btnSuperTab_Opzioni_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Opzioni.Click
        On Error Resume Next
        Using frm As New frmOpzioni
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub btnSuperTab_Apri_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Apri.Click

        ApplicationButton1.ClosePopup()
        ' An empty path and False are passed, which leaves the choice of file to IO_Apri.
        IO_Apri("", False)

    End Sub
    Private Sub btnSuperTab_daEpiX_Click(sender As Object, e As EventArgs) Handles btnSuperTab_daEpiX.Click

        ' With On Error Resume Next, a failure in one refresh step after the wizard does not stop
        ' the steps that follow.
        On Error Resume Next
        ApplicationButton1.ClosePopup()

        ' The key check runs first. Abilitazione_Test then chooses between the demo message and
        ' the EpiX wizard.
        Generale_controllaChiaveNelProgramma()

        If Abilitazione_Test() Then

            Me.Cursor = Cursors.Arrow
            MessaggioDEMO("")

        Else
            ' This wizard is not in a Using block, so it is disposed at the end whatever the
            ' dialog returns.
            Dim frm As New frmWizard(frmWizard.E_QUALE.EPIX, "")
            frm.Owner = Me

            ' On OK, the form refreshes everything derived from ilCondo. It updates the mode and
            ' caption, activates the Condominio tab from code, rebuilds the tree with both the
            ' full and the fast pass, flags the work as modified and selects the condominium root
            ' node.
            If frm.ShowDialog() = DialogResult.OK Then
                Modo_Cambia()
                Modo_AggiornaCaption()
                TABCondominio.RaiseClick(eEventSource.Code)
                CtrAlbero1.Aggiorna()
                CtrAlbero1.AggiornaFast()
                Modificato = True
                CtrAlbero1.SelezioneElemento(ilCondo.GUID)
            End If
            frm.Dispose()
        End If
    End Sub
    Private Sub btnSuperTab_XLS_Click(sender As Object, e As EventArgs) Handles btnSuperTab_XLS.Click
        On Error Resume Next

        Generale_controllaChiaveNelProgramma()

        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            MessaggioDEMO("")
        Else

            ApplicationButton1.ClosePopup()

            ' Same flow as the EpiX import, but with the EXCEL wizard inside a Using block. The
            ' root node is selected both before the dialog opens and after it succeeds.
            Using frm As New frmWizard(frmWizard.E_QUALE.EXCEL, "")
                CtrAlbero1.SelezioneElemento(ilCondo.GUID)
                frm.Owner = Me
                If frm.ShowDialog() = DialogResult.OK Then
                    Modo_Cambia()
                    Modo_AggiornaCaption()
                    TABCondominio.RaiseClick(eEventSource.Code)
                    CtrAlbero1.Aggiorna()
                    CtrAlbero1.AggiornaFast()
                    Modificato = True
                    CtrAlbero1.SelezioneElemento(ilCondo.GUID)
                End If
            End Using
        End If


    End Sub

#End Region

#Region "Tab Condominio"

    Private Sub btnCondominio_Nuovo_Edificio_Uno_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Edificio_Uno.Click

        Condominio_Add_Edificio("", True)

    End Sub
    Private Sub btnCondominio_Nuovo_Appartamento_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Appartamento.Click
        Condominio_Add_Appartamento("", True)
    End Sub

    Private Sub btnCondominio_Nuovo_Locale_Generico_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Locale_Generico.Click
        Condominio_Add_Locale("", True)
    End Sub

    Private Sub btnCondominio_Nuovo_Radiatore_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Radiatore.Click

        Condominio_Add_Radiatore("", True)

    End Sub

    Private Sub btnCondominio_Wizard_Click(sender As Object, e As EventArgs) Handles btnCondominio_Wizard.Click

        On Error Resume Next

        Generale_controllaChiaveNelProgramma()

        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            MessaggioDEMO("")
        Else
            ApplicationButton1.ClosePopup()

            ' The SEMPLICE wizard is followed by the same refresh sequence as the two import
            ' wizards.
            Using frm As New frmWizard(frmWizard.E_QUALE.SEMPLICE, "")
                frm.Owner = Me
                If frm.ShowDialog() = DialogResult.OK Then
                    Modo_Cambia()
                    Modo_AggiornaCaption()
                    TABCondominio.RaiseClick(eEventSource.Code)
                    CtrAlbero1.Aggiorna()
                    CtrAlbero1.AggiornaFast()
                    Modificato = True
                    CtrAlbero1.SelezioneElemento(ilCondo.GUID)
                End If
            End Using
        End If
    End Sub
    Private Sub btnCondominio_Duplica_Click(sender As Object, e As EventArgs) Handles btnCondominio_Duplica.Click

        On Error Resume Next

        ' Duplication depends on the level of the selected node. Each duplicable level passes
        ' DuplicaElemento the selected model object, while the root and any other level only show
        ' a message.
        Select Case CtrAlbero1.GetTipoElementoSelezionato
            Case ctrAlbero.E_LIVELLO.NULLO
                MsgBox("Seleziona un elemento da duplicare", MsgBoxStyle.Information, cTxtAttenzione)
            Case ctrAlbero.E_LIVELLO.CONDOMINIO
                MsgBox("Il condominio non è duplicabile", MsgBoxStyle.Information, cTxtAttenzione)
            Case ctrAlbero.E_LIVELLO.EDIFICIO
                DuplicaElemento(ctrAlbero.E_LIVELLO.EDIFICIO, CtrAlbero1.GetEdificioSelezionato)
            Case ctrAlbero.E_LIVELLO.APPARTAMENTO
                DuplicaElemento(ctrAlbero.E_LIVELLO.APPARTAMENTO, CtrAlbero1.GetAppartamentoSelezionato)
            Case ctrAlbero.E_LIVELLO.AMBIENTE
                DuplicaElemento(ctrAlbero.E_LIVELLO.AMBIENTE, CtrAlbero1.GetAmbienteSelezionato)
            Case ctrAlbero.E_LIVELLO.RADIATORE
                DuplicaElemento(ctrAlbero.E_LIVELLO.RADIATORE, CtrAlbero1.GetRadiatoreSelezionato)
            Case Else
                MsgBox("Questo elemento non è duplicabile", MsgBoxStyle.Information, cTxtAttenzione)
        End Select

    End Sub

    Private Sub btnCondominio_Elimina_Click(sender As Object, e As EventArgs) Handles btnCondominio_Elimina.Click
        ' Deletion is shared with the delete button on the Contabilizzazione tab.
        EliminaElemento()
    End Sub

    Private Sub btnCondominio_Prima_Click(sender As Object, e As EventArgs) Handles btnCondominio_Prima.Click
        On Error Resume Next

        ' Moving up swaps the selected item with the one before it in its parent's list. The tree
        ' node is then moved the same way, so list order and node order stay aligned.
        Generale_controllaChiaveNelProgramma()

        Select Case CtrAlbero1.GetTipoElementoSelezionato
            Case ctrAlbero.E_LIVELLO.NULLO
                MsgBox("Seleziona un elemento da spostare", MsgBoxStyle.Information, cTxtAttenzione)

            Case ctrAlbero.E_LIVELLO.CONDOMINIO
                MsgBox("Il condominio non è spostabile", MsgBoxStyle.Information, cTxtAttenzione)

            Case ctrAlbero.E_LIVELLO.EDIFICIO

                Dim oEdificio As Edificio = CtrAlbero1.GetEdificioSelezionato
                Dim i As Integer = ilCondo.Edifici.IndexOf(oEdificio)
                ' Example: Edifici holds [A,B,C] and C is selected, so i = 2. Remove leaves [A,B]
                ' and Insert(1, C) gives [A,C,B]. If i is 0 (already first) or -1 (not in the
                ' list), the handler exits before either the list or the tree changes.
                If i <= 0 Then Exit Sub

                ilCondo.Edifici.Remove(oEdificio)
                ilCondo.Edifici.Insert(i - 1, oEdificio)
                CtrAlbero1.moveUpNodeSelected()

            Case ctrAlbero.E_LIVELLO.APPARTAMENTO

                ' The selected node's GUID is passed to GetElementoParentByGUID to get the
                ' building that owns the apartment. That building's Appartamenti list is the one
                ' reordered. The Ambiente and Radiatore cases below use their own parents the same
                ' way.
                Dim guidEdificio As String = CtrAlbero1.GetGUIDElementoSelezionato
                Dim oAppartamento As Appartamento = CtrAlbero1.GetAppartamentoSelezionato
                Dim oEdificio As Edificio = ilCondo.GetElementoParentByGUID(guidEdificio)
                Dim i As Integer = oEdificio.Appartamenti.IndexOf(oAppartamento)

                If i <= 0 Then Exit Sub

                oEdificio.Appartamenti.Remove(oAppartamento)
                oEdificio.Appartamenti.Insert(i - 1, oAppartamento)
                CtrAlbero1.moveUpNodeSelected()

            Case ctrAlbero.E_LIVELLO.AMBIENTE
                Dim guidAppartamento As String = CtrAlbero1.GetGUIDElementoSelezionato
                Dim oAmbiente As Ambiente = CtrAlbero1.GetAmbienteSelezionato
                Dim oAppartamento As Appartamento = ilCondo.GetElementoParentByGUID(guidAppartamento)
                Dim i As Integer = oAppartamento.Ambienti.IndexOf(oAmbiente)
                If i <= 0 Then Exit Sub

                oAppartamento.Ambienti.Remove(oAmbiente)
                oAppartamento.Ambienti.Insert(i - 1, oAmbiente)
                CtrAlbero1.moveUpNodeSelected()

            Case ctrAlbero.E_LIVELLO.RADIATORE

                Dim guidAmbiente As String = CtrAlbero1.GetGUIDElementoSelezionato
                Dim oRadiatore As Radiatore = CtrAlbero1.GetRadiatoreSelezionato
                Dim oAmbiente As Ambiente = ilCondo.GetElementoParentByGUID(guidAmbiente)
                Dim i As Integer = oAmbiente.Radiatori.IndexOf(oRadiatore)
                If i <= 0 Then Exit Sub

                oAmbiente.Radiatori.Remove(oRadiatore)
                oAmbiente.Radiatori.Insert(i - 1, oRadiatore)
                CtrAlbero1.moveUpNodeSelected()

            ' The contabilizzazione levels are listed but have empty cases, so the button does
            ' nothing for them.
            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_VETTORI

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_VETTORE

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_GENERATORE

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_GENERATORI

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_GENERAZIONE

        End Select


    End Sub

    Private Sub btnCondominio_Dopo_Click(sender As Object, e As EventArgs) Handles btnCondominio_Dopo.Click

        On Error Resume Next

        ' Moving down mirrors the move-up handler, using i + 1 and stopping at the last index
        ' instead of the first.
        Generale_controllaChiaveNelProgramma()

        Select Case CtrAlbero1.GetTipoElementoSelezionato
            Case ctrAlbero.E_LIVELLO.NULLO
                MsgBox("Seleziona un elemento da spostare", MsgBoxStyle.Information, cTxtAttenzione)

            Case ctrAlbero.E_LIVELLO.CONDOMINIO
                MsgBox("Il condominio non è spostabile", MsgBoxStyle.Information, cTxtAttenzione)

            Case ctrAlbero.E_LIVELLO.EDIFICIO

                Dim oEdificio As Edificio = CtrAlbero1.GetEdificioSelezionato
                Dim i As Integer = ilCondo.Edifici.IndexOf(oEdificio)
                ' Example: Edifici holds [A,B,C] and A is selected, so i = 0. Remove leaves [B,C]
                ' and Insert(1, A) gives [B,A,C]. With C selected, i = 2 = Count - 1, so nothing
                ' moves.
                If i = ilCondo.Edifici.Count - 1 Then Exit Sub

                ilCondo.Edifici.Remove(oEdificio)
                ilCondo.Edifici.Insert(i + 1, oEdificio)
                CtrAlbero1.moveDownNodeSelected()

            Case ctrAlbero.E_LIVELLO.APPARTAMENTO

                Dim guidEdificio As String = CtrAlbero1.GetGUIDElementoSelezionato
                Dim oAppartamento As Appartamento = CtrAlbero1.GetAppartamentoSelezionato
                Dim oEdificio As Edificio = ilCondo.GetElementoParentByGUID(guidEdificio)
                Dim i As Integer = oEdificio.Appartamenti.IndexOf(oAppartamento)

                If i = oEdificio.Appartamenti.Count - 1 Then Exit Sub

                oEdificio.Appartamenti.Remove(oAppartamento)
                oEdificio.Appartamenti.Insert(i + 1, oAppartamento)
                CtrAlbero1.moveDownNodeSelected()

            Case ctrAlbero.E_LIVELLO.AMBIENTE
                Dim guidAppartamento As String = CtrAlbero1.GetGUIDElementoSelezionato
                Dim oAmbiente As Ambiente = CtrAlbero1.GetAmbienteSelezionato
                Dim oAppartamento As Appartamento = ilCondo.GetElementoParentByGUID(guidAppartamento)
                Dim i As Integer = oAppartamento.Ambienti.IndexOf(oAmbiente)
                If i = oAppartamento.Ambienti.Count - 1 Then Exit Sub

                oAppartamento.Ambienti.Remove(oAmbiente)
                oAppartamento.Ambienti.Insert(i + 1, oAmbiente)
                CtrAlbero1.moveDownNodeSelected()

            Case ctrAlbero.E_LIVELLO.RADIATORE

                Dim guidAmbiente As String = CtrAlbero1.GetGUIDElementoSelezionato
                Dim oRadiatore As Radiatore = CtrAlbero1.GetRadiatoreSelezionato
                Dim oAmbiente As Ambiente = ilCondo.GetElementoParentByGUID(guidAmbiente)
                Dim i As Integer = oAmbiente.Radiatori.IndexOf(oRadiatore)
                If i = oAmbiente.Radiatori.Count - 1 Then Exit Sub

                oAmbiente.Radiatori.Remove(oRadiatore)
                oAmbiente.Radiatori.Insert(i + 1, oRadiatore)
                CtrAlbero1.moveDownNodeSelected()

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_VETTORI

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_VETTORE

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_GENERATORE

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_GENERATORI

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_GENERAZIONE
        End Select


    End Sub

    Private Sub btnCondominio_Nuovo_Locale_Soggiorno_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Locale_Soggiorno.Click

        ' sender is typed Object, so .text is resolved at run time. The clicked button's caption
        ' becomes the new room's name, which lets every named-room button share this one call.
        Condominio_Add_Locale(sender.text, True)

    End Sub


    Private Sub btnCondominio_Nuovo_Locale_Bagno_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Locale_Bagno.Click

        Condominio_Add_Locale(sender.text, True)

    End Sub

    Private Sub btnCondominio_Nuovo_Locale_Camera_Letto_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Locale_Camera_Letto.Click

        Condominio_Add_Locale(sender.text, True)

    End Sub


    Private Sub btnCondominio_Nuovo_Locale_Corridoio_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Locale_Corridoio.Click

        Condominio_Add_Locale(sender.text, True)

    End Sub
    Private Sub btnCondominio_Nuovo_Locale_Cucina_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Locale_Cucina.Click

        Condominio_Add_Locale(sender.text, True)

    End Sub

    Private Sub btnCondominio_Nuovo_Locale_Monolocale_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Locale_Monolocale.Click
        ' Preset layouts add several rooms in a row. Only the last call passes True, so whatever
        ' that flag triggers happens once, after the whole group has been added.
        Condominio_Add_Locale("Stanza unica", False)
        Condominio_Add_Locale("Bagno", True)

    End Sub

    Private Sub btnCondominio_Nuovo_Locale_Bilocale_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Locale_Bilocale.Click
        Condominio_Add_Locale("Camera da letto", False)
        Condominio_Add_Locale("Cucina", False)
        Condominio_Add_Locale("Bagno", True)
    End Sub

    Private Sub btnCondominio_Nuovo_Locale_TriLocale_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Locale_TriLocale.Click

        Condominio_Add_Locale("Soggiorno", False)
        Condominio_Add_Locale("Camera matrimoniale", False)
        Condominio_Add_Locale("Camera da letto", False)
        Condominio_Add_Locale("Cucina", False)
        Condominio_Add_Locale("Bagno", True)

    End Sub


    Private Sub btnCondominio_Nuovo_Edificio_Due_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Edificio_Due.Click

        ' Buildings follow the same pattern: the names are fixed and only the final add passes
        ' True.
        Condominio_Add_Edificio("Edificio 1", False)
        Condominio_Add_Edificio("Edificio 2", True)

    End Sub

    Private Sub btnCondominio_Nuovo_Edificio_Tre_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Edificio_Tre.Click
        Condominio_Add_Edificio("Edificio 1", False)
        Condominio_Add_Edificio("Edificio 2", False)
        Condominio_Add_Edificio("Edificio 3", True)

    End Sub

    Private Sub btnCondominio_Nuovo_Edificio_n_Click(sender As Object, e As EventArgs) Handles btnCondominio_Nuovo_Edificio_n.Click

    End Sub

    Private Sub btnCondominio_Stampa_Click(sender As Object, e As EventArgs) Handles btnCondominio_Stampa.Click


        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            MessaggioDEMO("")
        Else
            ' The pre-print dialog returns a list of Boolean choices for the report builder. Exit
            ' Sub inside the Using block still disposes the dialog, and nothing is generated if
            ' the user cancels.
            Dim lista As List(Of Boolean)
            Using frm As New frmPreStampa(frmPreStampa.E_STAMPA.COMPUTO)

                If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
                lista = frm.Lista
            End Using


            ' The report always uses the same name in the temporary folder, so each print replaces
            ' the previous document.
            Dim nomeFile As String = Path.Combine(Globale.folderTemp, "relazione_condominio.doc")

            ' The text control is never placed on a form. CreateControl forces its handle to be
            ' created so it can be filled, and the Using block disposes it even when the Try
            ' fails.
            Using ctrTESO As New TXTextControl.TextControl
                Try

                    ctrTESO.CreateControl()

                    ' The status form is shown without blocking, and DoEvents lets it paint before
                    ' CompilaTutto runs on the UI thread. CompilaTutto receives the form's
                    ' progress bar and label. The status form is hidden and closed before the file
                    ' is saved.
                    Using frmStatus As New frmStatus
                        frmStatus.Show()
                        Application.DoEvents()
                        Dim Stampa As New clStampa_Condominio(ctrTESO, ilCondo, lista, frmStatus.GetProgressBar, frmStatus.GetLabelStato)

                        Stampa.CompilaTutto()

                        frmStatus.Hide()
                        frmStatus.Close()
                        Application.DoEvents()

                    End Using

                    ' Deleting any earlier copy first means the Exists check after SalvaFile shows
                    ' that this run wrote the file, not that an old report was left over.
                    If File.Exists(nomeFile) Then File.Delete(nomeFile)

                    GestoreTxtControl.SalvaFile(ctrTESO, nomeFile)

                    If File.Exists(nomeFile) Then
                        ApriFile(nomeFile, False, False)
                    Else
                        MsgBox(String.Format("Non sono riuscito a creare il documento. {0}{1}{2} ", vbCrLf, vbCrLf, Err.Description), MsgBoxStyle.Critical, cTxtAttenzione)
                    End If

                Catch ex As Exception
                    ' Any exception from building or saving the document is caught here and its
                    ' message shown.
                    MsgBox(String.Format("Non sono riuscito a creare il documento. {0}{1}{2} ", vbCrLf, vbCrLf, ex.Message), MsgBoxStyle.Critical, cTxtAttenzione)
                End Try
            End Using
        End If
    End Sub

#End Region

#Region "Tab Contabilizzazione"

    Private Sub btnContabilizzazione_Nuovo_Generatore_Click(sender As Object, e As EventArgs) Handles btnContabilizzazione_Nuovo_Generatore.Click
        Contabilizzazione_Add_Generatore("", True)
    End Sub
    Private Sub btnContabilizzazione_Nuovo_Vettore_Click(sender As Object, e As EventArgs) Handles btnContabilizzazione_Nuovo_Vettore.Click
        Contabilizzazione_Add_Vettore("", True)
    End Sub
    Private Sub btnContabilizzazione_Elimina_Click(sender As Object, e As EventArgs) Handles btnContabilizzazione_Elimina.Click
        EliminaElemento()
    End Sub

    Private Sub btnContabilizzazione_Duplica_Click(sender As Object, e As EventArgs) Handles btnContabilizzazione_Duplica.Click
        On Error Resume Next

        Select Case CtrAlbero1.GetTipoElementoSelezionato
            Case ctrAlbero.E_LIVELLO.NULLO
                MsgBox("Seleziona un elemento da duplicare", MsgBoxStyle.Information, cTxtAttenzione)

            Case ctrAlbero.E_LIVELLO.CONDOMINIO
                MsgBox("Il condominio non è duplicabile", MsgBoxStyle.Information, cTxtAttenzione)

            Case ctrAlbero.E_LIVELLO.EDIFICIO
                MsgBox("L'edificio non è duplicabile", MsgBoxStyle.Information, cTxtAttenzione)

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_GENERATORE

                ' With On Error Resume Next, if the selection yields nothing the Clone call fails
                ' and the whole statement is skipped. AggiungiA then stays Nothing, and the next
                ' line turns that into a silent exit.
                Dim AggiungiA As TERMOLOG.Archivi.Contabilizzazione.Generatore = CtrAlbero1.GetgeneratoreSelezionato.Clone
                If AggiungiA Is Nothing Then Exit Sub
                AggiungiA.Nome = "Copia di " & AggiungiA.Nome
                ' The copy gets a "Copia di " prefix and a new GUID before it is added. The fresh
                ' GUID is what lets SelezioneElemento select the copy rather than the original.
                AggiungiA.CambiaGUID()

                ' The copy is added to the model first, then to the tree, and only then selected
                ' by its GUID.
                ilCondo.Contabilizzazione.Generatori.Add(AggiungiA)
                CtrAlbero1.Add_Generatore(AggiungiA)
                CtrAlbero1.SelezioneElemento(AggiungiA.GUID)

            Case ctrAlbero.E_LIVELLO.CONTABILIZZAZIONE_VETTORE

                ' The energy-carrier case follows the same steps, with DirectCast typing the
                ' clone.
                Dim AggiungiA As VettoreEnergetico = DirectCast(CtrAlbero1.GetVettoreEnergeticoSelezionato.Clone, VettoreEnergetico)
                If AggiungiA Is Nothing Then Exit Sub
                AggiungiA.Nome = "Copia di " & AggiungiA.Nome
                AggiungiA.CambiaGUID()

                ilCondo.Contabilizzazione.VettoriEnergetici.Add(AggiungiA)
                CtrAlbero1.Add_Vettore(AggiungiA)
                CtrAlbero1.SelezioneElemento(AggiungiA.GUID)

            Case Else
                MsgBox("Questo elemento non è duplicabile", MsgBoxStyle.Information, cTxtAttenzione)
        End Select
    End Sub

    Private Sub btnContabilizzazione_EsportaXLS_Click(sender As Object, e As EventArgs) Handles btnContabilizzazione_EsportaXLS.Click

        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            MessaggioDEMO("")
        Else
            ' The export runs only when the demo check passes. The file is produced by the
            ' allocation control.
            CtrContabilizzazione_Millesimi1.Esporta_XLS()
        End If


    End Sub


    Private Sub btnContabilizzazione_Stampa_Click(sender As Object, e As EventArgs) Handles btnContabilizzazione_Stampa.Click


        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            MessaggioDEMO("")
        Else
            Dim lista As List(Of Boolean)
            ' This report follows the same steps as the condominium print, but uses the PREVENTIVO
            ' option, its own file name and a model recalculation before building.
            Using frm As New frmPreStampa(frmPreStampa.E_STAMPA.PREVENTIVO)

                If frm.ShowDialog() <> DialogResult.OK Then Exit Sub
                lista = frm.Lista
            End Using


            Dim nomeFile As String = Path.Combine(Globale.folderTemp, "relazione_contabilizzazione.doc")

            Using ctrTESO As New TXTextControl.TextControl
                Try

                    ' Calcola runs before the report reads any values. It is inside the Try, so a
                    ' calculation error shows the same failure message.
                    ilCondo.Calcola()

                    ctrTESO.CreateControl()

                    Using frmStatus As New frmStatus
                        frmStatus.Show()
                        Application.DoEvents()
                        Dim Stampa As New clStampa_Preventivo(ctrTESO, ilCondo, lista, frmStatus.GetProgressBar, frmStatus.GetLabelStato)

                        Stampa.CompilaTutto()

                        frmStatus.Hide()
                        frmStatus.Close()
                        Application.DoEvents()

                    End Using

                    If File.Exists(nomeFile) Then File.Delete(nomeFile)

                    GestoreTxtControl.SalvaFile(ctrTESO, nomeFile)

                    If File.Exists(nomeFile) Then
                        ApriFile(nomeFile, False, False)
                    Else
                        MsgBox(String.Format("Non sono riuscito a creare il documento. {0}{1}{2} ", vbCrLf, vbCrLf, Err.Description), MsgBoxStyle.Critical, cTxtAttenzione)
                    End If

                Catch ex As Exception
                    MsgBox(String.Format("Non sono riuscito a creare il documento. {0}{1}{2} ", vbCrLf, vbCrLf, ex.Message), MsgBoxStyle.Critical, cTxtAttenzione)
                End Try
            End Using


        End If

    End Sub

#End Region

End Class
End Namespace
