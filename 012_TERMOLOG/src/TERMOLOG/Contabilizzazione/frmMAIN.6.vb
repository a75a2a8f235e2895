' Connects the main form's ribbon buttons to the condominium model held in Globale.ilCondo and to
' the tree control CtrAlbero1. It covers report and bill printing, editing seasons and
' thermoregulation items, the recent-files panes, licence and trial checks, and help actions.
' Every report handler follows the same path: the Abilitazione_Test gate, a document built into a
' text control that is never placed on a form, a save under Globale.folderTemp, and then the file
' is opened if it exists. Editing handlers change the model collection first and then refresh or
' move the tree nodes, so that the two keep the same content and order.
' Generale_controllaChiaveNelProgramma ends the process when the key check fails, and several
' handlers call it before doing anything else.
Imports TERMOLOG.Strumenti.Termolog
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar

Namespace TERMOLOG.Contabilizzazione


Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Controlli grafici"

#End Region

#Region "Termoregolazione"
    ''' <summary>
    ''' The control raises Registrato with a GUID, and the tree refreshes the condominium-level node
    ''' that has that GUID.
    ''' </summary>
    Private Sub CtrTermoregolazione1_Registrato(ByVal guid As String) Handles CtrTermoregolazione1.Registrato
        Me.CtrAlbero1.AggiornaNodo(ctrAlbero.E_LIVELLO.CONDOMINIO, guid)
    End Sub
    Private Sub btnTermoReg_Stampa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTermoReg_Stampa.Click
        ' In test or demo mode the handler shows the demo message and stops before any document or
        ' file is touched.
        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If

        Dim nomeFile As String
        Dim nomeFileWord As String

        nomeFile = System.IO.Path.Combine(Globale.folderTemp, "relazione_termoregolazione.doc")
        Dim myTxt As New TXTextControl.TextControl

        Try
            ' Forces creation of the text control, which is never added to a form, before
            ' Compila_Tutto writes into it.
            myTxt.CreateControl()

            Dim u As New clStampa_Termoregolazione
            ' The three flags are fixed at True here, while the season report takes its flags from
            ' a dialog the user fills in.
            Dim Lista As New List(Of Boolean)
            Lista.Add(True)
            Lista.Add(True)
            Lista.Add(True)
            clStampa_Termoregolazione.Compila_Tutto(myTxt, Globale.ilCondo, Lista)

            nomeFileWord = nomeFile

            ' The old file is deleted before saving, so the existence check below reflects only
            ' this save. If the delete fails, the Catch below reports the error.
            If IO.File.Exists(nomeFile) Then
                IO.File.Delete(nomeFile)
            End If

            ' Success is judged afterwards by the file's existence, not by a return value from
            ' SalvaFile.
            GestoreTxtControl.SalvaFile(myTxt, nomeFile)

            If IO.File.Exists(nomeFileWord) Then
                Me.ApriFile(nomeFileWord, False, False)
            Else
                MsgBox(String.Format("Non sono riuscito a creare il documento. {0}{1}{2} ", vbCrLf, vbCrLf, Err.Description), MsgBoxStyle.Critical, cTxtAttenzione)
            End If

        Catch ex As Exception
            MsgBox(String.Format("Non sono riuscito a creare il documento. {0}{1}{2} ", vbCrLf, vbCrLf, ex.Message), MsgBoxStyle.Critical, cTxtAttenzione)
        Finally
            ' The Finally block disposes the text control on every path, including when compiling
            ' or saving throws.
            myTxt.Dispose()
        End Try

    End Sub

#End Region
#Region "Stagioni"
    Private Sub btnStagioni_Duplica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStagioni_Duplica.Click
        ' With On Error Resume Next, any failure while reading the selection or duplicating is
        ' skipped silently, with no message.
        On Error Resume Next

        Select Case Me.CtrAlbero1.GetTipoElementoSelezionato
            Case ctrAlbero.E_LIVELLO.STAGIONE
                ' DuplicaStagione receives the result of Clone rather than the selected season
                ' itself, because it renames the object and gives it a new GUID.
                Dim st As Stagione = Me.CtrAlbero1.GetStagioneSelezionata.Clone
                Me.DuplicaStagione(st)
            Case Else
                MsgBox("Questo elemento non è duplicabile", MsgBoxStyle.Information, cTxtAttenzione)
        End Select
    End Sub
    ''' <summary>
    ''' Renames the season, gives it a new GUID, adds it to the global season list and to the tree,
    ''' then selects it and focuses the season editor. For example, "Inverno" becomes "Copia di
    ''' Inverno". If Nothing is passed, the method does nothing.
    ''' </summary>
    Private Sub DuplicaStagione(ByVal Stagione As Stagione)

        On Error Resume Next
        If Not Stagione Is Nothing Then
            Stagione.Nome = "Copia di " & Stagione.Nome
            ' The new GUID is set before the season is added anywhere, so the copy and its source
            ' never share the GUID that SelezioneElemento looks up.
            Stagione.CambiaGUID()


            'Variabile globale
            Globale.ilCondo.Contabilizzazione.Stagioni.Add(Stagione)
            Me.CtrAlbero1.Add_Stagione(Stagione)
            Me.CtrAlbero1.SelezioneElemento(Stagione.GUID)
            Me.CtrStagione1.SetFocus()
        End If
    End Sub
    Private Sub btnStagioni_Elimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStagioni_Elimina.Click
        Me.EliminaElemento()
    End Sub
    Private Sub btnStagioni_Nuova_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStagioni_Nuova.Click
        ' The key check runs first. If it fails, the process ends and no season is added.
        Me.Generale_controllaChiaveNelProgramma()

        Me.Stagioni_Add_Stagione("", True)
    End Sub
    Private Sub btnStagioni_Stampa_Click(sender As Object, e As EventArgs) Handles btnStagioni_Stampa.Click
        ' Same gate as the other reports: demo or test mode stops here.
        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If

        If Me.CtrAlbero1.GetStagioneSelezionata Is Nothing Then
            MsgBox("Seleziona la stagione da stampare", MsgBoxStyle.Information, cTxtAttenzione)
            Exit Sub
        End If

        Dim nomeFile As String
        Dim nomeFileWord As String

        Dim Lista As List(Of Boolean)

        ' The report flags come from the CONSUNTIVO pre-print dialog and are read inside the Using
        ' block, before the dialog is disposed. Cancelling exits before the text control or the
        ' file is created.
        Using u As New frmPreStampa(frmPreStampa.E_STAMPA.CONSUNTIVO)

            If u.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Lista = u.Lista
            Else
                Exit Sub
            End If
        End Using

        nomeFile = System.IO.Path.Combine(Globale.folderTemp, "relazione_stagione.doc")
        Dim myTxt As New TXTextControl.TextControl

        Try
            ' The selected season is recalculated against the current condominium, so the report
            ' is built from fresh results.
            Me.CtrAlbero1.GetStagioneSelezionata.Calcola(Globale.ilCondo)

            myTxt.CreateControl()
            ' The status form's progress bar and label are handed to the report builder, which
            ' updates them while it compiles. DoEvents lets the form paint before the long compile
            ' starts.
            Using formstato As New frmStatus
                formstato.Show()
                Application.DoEvents()
                Dim u As New clStampa_Stagione(myTxt, Globale.ilCondo, Me.CtrAlbero1.GetStagioneSelezionata, Lista, formstato.GetProgressBar(), formstato.GetLabelStato())
                u.CompilaTutto()
                ' The status form is hidden and closed before the Using block disposes it. The
                ' second DoEvents lets the screen repaint before saving starts.
                formstato.Hide()
                formstato.Close()
                Application.DoEvents()
            End Using
            nomeFileWord = nomeFile

            ' The previous file is removed first, so the existence check below reflects only this
            ' save.
            If IO.File.Exists(nomeFile) Then IO.File.Delete(nomeFile)
            Err.Clear()

            GestoreTxtControl.SalvaFile(myTxt, nomeFile)

            If IO.File.Exists(nomeFileWord) Then
                Me.ApriFile(nomeFileWord, False, False)
            Else
                MsgBox(String.Format("Non sono riuscito a creare il documento. {0}{1}{2} ", vbCrLf, vbCrLf, Err.Description), MsgBoxStyle.Critical, cTxtAttenzione)
            End If
        Catch ex As Exception
            MsgBox(String.Format("Non sono riuscito a creare il documento. {0}{1}{2} ", vbCrLf, vbCrLf, ex.Message), MsgBoxStyle.Critical, cTxtAttenzione)
        Finally
            myTxt.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Bill printing follows the same path as the season report. The BOLLETTA dialog's result is
    ''' used only as an OK/cancel answer, since the builder always gets two True flags. All the work
    ''' runs inside the dialog's Using block, so the dialog object lives until the document has been
    ''' opened.
    ''' </summary>
    Private Sub btnStagioni_Bolletta_Click(sender As Object, e As EventArgs) Handles btnStagioni_Bolletta.Click
        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If

        If Me.CtrAlbero1.GetStagioneSelezionata Is Nothing Then
            MsgBox("Seleziona la stagione da stampare", MsgBoxStyle.Information, cTxtAttenzione)
            Exit Sub
        End If

        Using u As New frmPreStampa(frmPreStampa.E_STAMPA.BOLLETTA)
            If u.ShowDialog() = DialogResult.OK Then
                Dim nomeFile As String
                Dim nomeFileWord As String

                nomeFile = System.IO.Path.Combine(Globale.folderTemp, "bollette_stagione.doc")
                Dim myTxt As New TXTextControl.TextControl

                Try
                    ' The season is recalculated before the bills are compiled, as for the season
                    ' report.
                    Me.CtrAlbero1.GetStagioneSelezionata.Calcola(Globale.ilCondo)

                    myTxt.CreateControl()

                    Using formstato As New frmStatus
                        formstato.Show()
                        Application.DoEvents()
                        Dim bolletta As New clStampa_Bolletta(myTxt, Globale.ilCondo, Me.CtrAlbero1.GetStagioneSelezionata, New List(Of Boolean)({True, True}), formstato.GetProgressBar(), formstato.GetLabelStato())
                        bolletta.CompilaTutto()
                        formstato.Hide()
                        formstato.Close()
                        Application.DoEvents()
                    End Using

                    nomeFileWord = nomeFile

                    If IO.File.Exists(nomeFile) Then IO.File.Delete(nomeFile)
                    Err.Clear()

                    GestoreTxtControl.SalvaFile(myTxt, nomeFile)

                    If IO.File.Exists(nomeFileWord) Then
                        Me.ApriFile(nomeFileWord, False, False)
                    Else
                        MsgBox(String.Format("Non sono riuscito a creare il documento. {0}{1}{2} ", vbCrLf, vbCrLf, Err.Description), MsgBoxStyle.Critical, cTxtAttenzione)
                    End If

                Catch ex As Exception
                    MsgBox(String.Format("Non sono riuscito a creare il documento. {0}{1}{2} ", vbCrLf, vbCrLf, ex.Message), MsgBoxStyle.Critical, cTxtAttenzione)
                Finally
                    myTxt.Dispose()
                End Try
            Else
                Exit Sub
            End If
        End Using
    End Sub
    Private Sub btnStagioni_Esporta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStagioni_Esporta.Click
        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If

        ' The export works on whatever the results control currently shows. The only check here is
        ' the demo gate.
        Me.CtrStagione_Risultati1.Esporta_XLS()
    End Sub
    ''' <summary>
    ''' Replaces each radiator of the selected season with a clone of the archive radiator that has
    ''' the same GUID, but keeps the season's own meter readings. The readings are cloned before the
    ''' swap and assigned back afterwards. If the lookup or its Clone fails, On Error Resume Next
    ''' skips the assignment, and that slot keeps its old radiator with its own readings.
    ''' </summary>
    Private Sub btnStagioni_Aggiorna_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStagioni_Aggiorna.Click
        On Error Resume Next
        Dim o As TERMOLOG.Archivi.Contabilizzazione.Stagione
        o = Me.CtrAlbero1.GetStagioneSelezionata
        If o Is Nothing Then
            MsgBox("Seleziona una stagione da aggiornare", MsgBoxStyle.Information, cTxtAttenzione)
            Exit Sub
        End If

        For Each ebis As Edificio In o.Edifici
            For Each aas As Appartamento In ebis.Appartamenti
                For Each amb As Ambiente In aas.Ambienti
                    ' An indexed loop lets each slot be reassigned in place, which For Each over
                    ' the same list would not allow.
                    For indice As Int32 = 0 To amb.Radiatori.Count - 1
                        'Aggiorna dati da archivio
                        Dim LeLetture As LetturaContatoreCalore
                        LeLetture = amb.Radiatori(indice).LetturaRipartitori.Clone
                        amb.Radiatori(indice) = Globale.ilCondo.GetRadiatore(amb.Radiatori(indice).GUID).Clone
                        amb.Radiatori(indice).LetturaRipartitori = LeLetture.Clone
                    Next
                Next
            Next
        Next

        ' Both tree refresh calls run after the model has changed, so the tree shows the replaced
        ' radiators.
        Me.CtrAlbero1.Aggiorna()

        Me.CtrAlbero1.AggiornaFast()
    End Sub
#End Region
#Region "Termoregolazione"
    Private Sub btnTermoReg_DistH_Nuova_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTermoReg_DistH_Nuova.Click
        Me.Termoregolazione_Add_Distribuzione("", True)
    End Sub
    Private Sub btnTermoReg_Colonne_Nuova_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTermoReg_Colonne_Nuova.Click

        Me.Termoregolazione_Add_Colonna("", True)
    End Sub
    ''' <summary>
    ''' Only a column (Montante) or a distribution can be duplicated. The copy gets the "Copia di "
    ''' prefix and a new GUID, and it is added to the parent the tree reports as selected. After the
    ''' tree refresh it is selected by the new GUID. Errors are skipped by On Error Resume Next.
    ''' </summary>
    Private Sub btnTermoReg_Duplica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTermoReg_Duplica.Click
        On Error Resume Next

        Select Case Me.CtrAlbero1.GetTipoElementoSelezionato
            Case ctrAlbero.E_LIVELLO.NULLO
                MsgBox("Seleziona un elemento da duplicare", MsgBoxStyle.Information, cTxtAttenzione)
            Case ctrAlbero.E_LIVELLO.CONDOMINIO
                MsgBox("Il condominio non è duplicabile", MsgBoxStyle.Information, cTxtAttenzione)
            Case ctrAlbero.E_LIVELLO.EDIFICIO
                MsgBox("L'edificio non è duplicabile", MsgBoxStyle.Information, cTxtAttenzione)
            Case ctrAlbero.E_LIVELLO.TERMOREG_COLONNA
                Dim c As Archivi.Contabilizzazione.Montante = Me.CtrAlbero1.GetColonnaSelezionata.Clone

                If Not c Is Nothing Then

                    c.Nome = "Copia di " & c.Nome
                    c.CambiaGUID()

                    ' The copied column goes into the Montanti list of the distribution the tree
                    ' reports as selected, not into any list given by the column itself.
                    Me.CtrAlbero1.GetDistribuzioneSelezionata.Montanti.Add(c)

                    Me.CtrAlbero1.Aggiorna()
                    Me.CtrAlbero1.AggiornaFast()
                    Me.CtrAlbero1.SelezioneElemento(c.GUID)
                End If
            Case ctrAlbero.E_LIVELLO.TERMOREG_DISTRIBUZIONE
                Dim c As Archivi.Contabilizzazione.Distribuzione
                c = Me.CtrAlbero1.GetDistribuzioneSelezionata.Clone

                If Not c Is Nothing Then

                    c.Nome = "Copia di " & c.Nome
                    c.CambiaGUID()

                    ' The copied distribution goes into the Distribuzioni list of the building the
                    ' tree reports as selected.
                    Me.CtrAlbero1.GetEdificioSelezionato.Distribuzioni.Add(c)

                    Me.CtrAlbero1.Aggiorna()
                    Me.CtrAlbero1.AggiornaFast()
                    Me.CtrAlbero1.SelezioneElemento(c.GUID)
                End If
            Case Else
                MsgBox("Questo elemento non è duplicabile", MsgBoxStyle.Information, cTxtAttenzione)
        End Select
    End Sub
    Private Sub btnTermoReg_Elimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTermoReg_Elimina.Click
        Me.EliminaElemento()
    End Sub
    Private Sub btnTermoReg_Terminali_Nuova_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTermoReg_Terminali_Nuova.Click

        Me.Termoregolazione_Add_Terminale("", True)
    End Sub
    ''' <summary>
    ''' Moves the selected terminal one place down in its column. Example: A(1), B(2), C(3) with A
    ''' selected gives i = 0. Removing A leaves B, C, and inserting at 1 gives B, A, C, renumbered B
    ''' = 1, A = 2, C = 3. Other tree levels fall through the Select with no action.
    ''' </summary>
    Private Sub btnTermoReg_giu_Click(sender As Object, e As EventArgs) Handles btnTermoReg_giu.Click

        On Error Resume Next
        Me.Generale_controllaChiaveNelProgramma()

        Select Case Me.CtrAlbero1.GetTipoElementoSelezionato
            Case ctrAlbero.E_LIVELLO.NULLO
                MsgBox("Seleziona un elemento da spostare", MsgBoxStyle.Information, cTxtAttenzione)
            Case ctrAlbero.E_LIVELLO.CONDOMINIO
                MsgBox("Il condominio non è spostabile", MsgBoxStyle.Information, cTxtAttenzione)
            Case ctrAlbero.E_LIVELLO.TERMOREG_PIANO
                'Scambio questo elemento con il successivo
                Dim punt As TerminaleEmissione, TerminaliDellaStessaColonna As TerminaliEmissione, i As Int32

                punt = Me.CtrAlbero1.GetTerminaleSelezionato
                TerminaliDellaStessaColonna = Me.CtrAlbero1.GetColonnaSelezionata.Terminali
                i = TerminaliDellaStessaColonna.IndexOf(punt)

                ' The last terminal cannot go further down, so the list and the tree stay
                ' unchanged.
                If i = TerminaliDellaStessaColonna.Count - 1 Then Exit Sub

                'Cancello elemento
                TerminaliDellaStessaColonna.Remove(punt)
                'Reinserisco nella nuova posizione
                TerminaliDellaStessaColonna.Insert(i + 1, punt)
                ' After every move, Piano is rewritten to the 1-based position of each terminal,
                ' so floor numbers always follow list order.
                Dim j As Int32 = TerminaliDellaStessaColonna.Count
                'Rinomino tutti gli elementi della colonna
                For k As Int32 = 1 To j
                    TerminaliDellaStessaColonna.Item(k - 1).Piano = k
                Next

                ' The tree node is moved only after the model list, so both show the same order.
                Me.CtrAlbero1.moveDownNodeSelected()

        End Select
    End Sub
    ''' <summary>
    ''' Moves the selected terminal one place up. Example: A(1), B(2), C(3) with C selected gives i
    ''' = 2. Removing C and inserting at 1 gives A, C, B, renumbered A = 1, C = 2, B = 3.
    ''' </summary>
    Private Sub btnTermoReg_Su_Click(sender As Object, e As EventArgs) Handles btnTermoReg_Su.Click

        On Error Resume Next
        Me.Generale_controllaChiaveNelProgramma()

        Select Case Me.CtrAlbero1.GetTipoElementoSelezionato
            Case ctrAlbero.E_LIVELLO.NULLO
                MsgBox("Seleziona un elemento da spostare", MsgBoxStyle.Information, cTxtAttenzione)
            Case ctrAlbero.E_LIVELLO.CONDOMINIO
                MsgBox("Il condominio non è spostabile", MsgBoxStyle.Information, cTxtAttenzione)
            Case ctrAlbero.E_LIVELLO.TERMOREG_PIANO
                'Scambio questo elemento con il precedente
                Dim punt As TerminaleEmissione, TerminaliDellaStessaColonna As TerminaliEmissione, i As Int32

                punt = Me.CtrAlbero1.GetTerminaleSelezionato
                TerminaliDellaStessaColonna = Me.CtrAlbero1.GetColonnaSelezionata.Terminali
                i = TerminaliDellaStessaColonna.IndexOf(punt)

                ' The handler exits for the first terminal (i = 0) and also when IndexOf returns
                ' -1.
                If i <= 0 Then Exit Sub

                'Cancello elemento
                TerminaliDellaStessaColonna.Remove(punt)
                'Reinserisco nella nuova posizione
                TerminaliDellaStessaColonna.Insert(i - 1, punt)
                Dim j As Int32 = TerminaliDellaStessaColonna.Count
                'Rinomino tutti gli elementi della colonna
                For k As Int32 = 1 To j
                    TerminaliDellaStessaColonna.Item(k - 1).Piano = k
                Next

                Me.CtrAlbero1.moveUpNodeSelected()

        End Select
    End Sub
#End Region


#Region "Ultimi files"

    Private Sub btnRecenti_ApriCartellaProgetti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecenti_Apri.Click
        UltimiFilesVarie.ApriCartella()
    End Sub

    Private Sub btnRecenti_CambiaCartellaProgetti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecenti_Cartella.Click
        UltimiFilesVarie.SelezionaCartella()
        ' After the user picks a folder, the tooltip is reset so that it shows the projects folder
        ' now in effect.
        Me.btnRecenti_Cartella.Tooltip = Termolog.Strumenti.Programma.Folder_Progetti()
    End Sub

    Private Sub btnRecenti_EliminaUltimi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecenti_Elimina.Click
        Me.UltimiFiles_Elimina()
    End Sub

    Private Function UltimiFiles_Elimina() As Boolean
        ' The recent panes are rebuilt, filtered on the ".cntx" extension, only when the deletion
        ' reports True.
        If UltimiFilesVarie.UltimiFiles_Elimina() Then ctrUltimiFiles.Aggiorna2(Me.recentDocsItemPane, Me.recentPlacesItemsPanel, True, ".cntx")
    End Function

    Private Sub btnRecenti_AggiornaUltimi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecenti_Aggiorna.Click
        ' Rebuilds both recent panes from scratch, showing only ".cntx" entries.
        Archivi.ctrUltimiFiles.Aggiorna2(Me.recentDocsItemPane, Me.recentPlacesItemsPanel, True, ".cntx")
    End Sub

    Private Sub CtrHome1_ApriFile(ByVal nomeFile As String)
        ' Opens the chosen recent file through the form's own IO_Apri, with False as its second
        ' argument.
        Me.IO_Apri(nomeFile, False)
    End Sub
#End Region

#Region "Varie"
    ''' <summary>
    ''' If the FEM thermal-bridge module is enabled, the external bridge tool is started with the
    ''' file name and the program database. Otherwise the built-in bridge form opens modally on the
    ''' form's temp folder and is disposed when closed. Errors are skipped.
    ''' </summary>
    Public Sub Termolog_AvviaPonti(Optional ByVal NomeFile As String = "")
        On Error Resume Next

        If AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True) Then
            Programma.Termolog_AvviaPonti(NomeFile, "", Programma.Nome_db, False)
        Else
            Dim f As New Termolog.frm_Ponte2(Nothing, 0, True, False, Me.FolderTemp, True)
            f.ShowDialog()
            f.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Ritorna vero se il programma Ë in modalit‡ di prova
    ''' </summary>
    Private Function Abilitazione_Test() As Boolean
        ' The key check runs first, and it ends the process if it fails, so a True result here
        ' only ever means demo or test mode.
        Me.Generale_controllaChiaveNelProgramma()

        ' Any one of the three conditions puts the caller in test mode: the pProvaSb flag, the
        ' demo version, or accounting not being enabled.
        Return (pProvaSb = True OrElse Programma.VersioneDEMO OrElse Not TERMOLOG.Strumenti.Abilitazione.AbilitatoContabilizzazione(True))
    End Function

    ''' <summary>
    ''' Callers rely on the fact that this never returns after a failed check. Close is followed by
    ''' End, which terminates the process immediately.
    ''' </summary>
    Public Sub Generale_controllaChiaveNelProgramma()
        Dim ris As Boolean = TERMOLOG.Strumenti.Abilitazione.Generale_controllaChiaveNelProgramma()

        If ris = False Then
            Me.Close()
            End
        End If
    End Sub

    ''' <summary>
    ''' Runs the start-up licence path. The demo version skips all checks. A trial runs
    ''' Prova_AvviaModalitaProva and quits if it raised an error or ended in demo mode. Otherwise
    ''' the standard key check runs, and a True result from it also quits.
    ''' </summary>
    Private Sub init_controllaPresenzaChiaveAllAvvio()
        On Error Resume Next

        If Programma.VersioneDEMO = True Then Exit Sub

        If Programma.IsProva = True Then 'Provo a capire se sono in prova
            ' Err is cleared so that the check below sees only an error raised by
            ' Prova_AvviaModalitaProva.
            Err.Clear()
            Prova_AvviaModalitaProva()
            If Err.Number <> 0 Then
                MsgBox("Installazione non corretta", MsgBoxStyle.Information, cTxtAttenzione)
                Me.Close()
                Application.Exit()
                End
            End If
            If Programma.VersioneDEMO Then
                Me.Close()
                Application.Exit()
                End
            End If
        Else
            'Chiave standard
            If TERMOLOG.Strumenti.Abilitazione.controllaPresenzaChiaveAllAvvio() Then
                Me.Close()
                Application.Exit()
                End
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides between full trial and demo mode, and sets the trial flags, VersioneDEMO and NGP
    ''' together on every path. Without internet it goes straight to demo with NGP = 0. Otherwise it
    ''' tries a silent login first, then the login dialog, and OK or a successful login both give
    ''' full mode.
    ''' </summary>
    Private Sub Prova_AvviaModalitaProva()
        On Error Resume Next
        Dim ErroreEseguibile As String = ""

        'Prima verifico se è presente internet
        If Strumenti.Programma.ConnessoInternet(False, ErroreEseguibile) = False Then
            MsgBox("ATTENZIONE: Per utilizzare la prova gratuita di TERMOLOG è necessario che il computer sia connesso ad Internet." & vbCr & "Il programma verrà ora avviato in modalità dimostrativa, riavvialo con la connessione attiva per attivare il funzionamento completo.", MsgBoxStyle.Information, "RalvaLin")
            Strumenti.Programma.Set_ProvaScaduta(True)
            Strumenti.Programma.Set_ProvaEDemo(True)
            Strumenti.Programma.VersioneDEMO = True
            Strumenti.Programma.NGP = 0

            Exit Sub
        End If

        Err.Clear()
        ' A nonzero Err.Number right after creating the login form means the form could not be
        ' created, and the program quits.
        Dim f As New WebServiceRalvaLin.frmLogin

        If Err.Number <> 0 Then
            MsgBox("Installazione non corretta", MsgBoxStyle.Information, cTxtAttenzione)
            Me.Close()
            Application.Exit()
            End
        End If

        f.SettaProgramma(WebServiceRalvaLin.frmLogin._QualeProgramma.TERMOLOG_v9_contabilizzazione)
        f.TopMost = True

        'Metto una verifica da eseguirsi al lancio del programma in modalità PROVA
        'Se la VERIFICA non va a buon fine il LOGIN viene lanciato
        'Se va a buon fine viene fatto il login silenziosamente e viene aperto il programma

        Dim ProvaScaduta As Boolean
        Dim NumeroGiorniBenvenuto As Int32
        Dim NumeroGiorniSconto As Int32

        ' ProvaScaduta is read after the call. When the silent login fails because the trial has
        ' expired, the dialog is never shown.
        If f.TentaLogIn(True, ProvaScaduta, False, CStr(Strumenti.Abilitazione.CodiceClienteStrongAncheInTrial)) = False Then
            If ProvaScaduta Then
                Strumenti.Programma.Set_ProvaScaduta(True)
                Strumenti.Programma.Set_ProvaEDemo(True)
                Strumenti.Programma.VersioneDEMO = True
                Strumenti.Programma.NGP = 0
            Else
                If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Strumenti.Programma.Set_ProvaScaduta(False)
                    Strumenti.Programma.Set_ProvaEDemo(False)
                    Strumenti.Programma.VersioneDEMO = False
                    ' Only the first of the two day counts is kept, as NGP. The second is read but
                    ' not used.
                    f.GetNumGiorni(NumeroGiorniBenvenuto, NumeroGiorniSconto)
                    Strumenti.Programma.NGP = NumeroGiorniBenvenuto
                Else
                    Strumenti.Programma.Set_ProvaScaduta(True)
                    Strumenti.Programma.Set_ProvaEDemo(True)
                    Strumenti.Programma.VersioneDEMO = True
                    Strumenti.Programma.NGP = 0
                End If
            End If
        Else
            If f.RichiestaOfferta Then
                Programma.OffertaTRIAL()
            End If

            f.GetNumGiorni(NumeroGiorniBenvenuto, NumeroGiorniSconto)
            Strumenti.Programma.NGP = NumeroGiorniBenvenuto
            Strumenti.Programma.Set_ProvaScaduta(False)
            Strumenti.Programma.Set_ProvaEDemo(False)
            Strumenti.Programma.VersioneDEMO = False
        End If

        ' The user's e-mail from the login form is stored on every path that gets past the
        ' internet check.
        Strumenti.Programma.Set_Prova_Email(f.EmailUtente)

        ' The video-course button is relabelled and shown only while the program is in trial mode.
        If Strumenti.Programma.IsProva Then
            'Mostro il bottone del videocorso
            Me.btnHome_Videocorso.Text = "MiniCORSO"
            Me.btnHome_Videocorso.Visible = True
        End If

        f = Nothing

        Me.Refresh()
        Application.DoEvents()
    End Sub
    Private Sub linkFolderProgetti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles linkFolderProgetti.Click
        On Error Resume Next

        ' Holding Ctrl while clicking opens the temp folder instead of the projects folder.
        If (Control.ModifierKeys = Keys.Control) Then
            'Se contemporaneamente alla pressione del bottone effettuo il tasto CTRL allora mi va bene anche il folder temp
            System.Diagnostics.Process.Start(Me.FolderTemp)
        Else
            ' When the projects directory is missing, its current path is passed back to
            ' SetFolder_Progetti before the shell is asked to open it.
            If Not IO.Directory.Exists(Programma.Folder_Progetti) Then Programma.SetFolder_Progetti(Programma.Folder_Progetti)
            System.Diagnostics.Process.Start(Programma.Folder_Progetti)
        End If
    End Sub
    Private Sub linkFolderProgramma_Click(sender As Object, e As EventArgs) Handles linkFolderProgramma.Click
        System.Diagnostics.Process.Start(Global.My.Application.Info.DirectoryPath)
    End Sub
    Private Sub linkFolderTutorials_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles linkFolderTutorials.Click
        System.Diagnostics.Process.Start(Programma.Folder_Tutorials)
    End Sub
    Private Sub linkFAQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles linkFAQ.Click
        faqNews.MostraFAQNEWS(False)
    End Sub
#End Region

#Region "Help"
    Private Sub btnHelp_PrintScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp_PrintScreen.Click
        ' Takes a screenshot of this window, passing the window handle and "CONTABILIZZAZIONE" to
        ' the support helper.
        Supporto.FotografaSchermo(Me.Handle, "CONTABILIZZAZIONE")
    End Sub
    Private Sub btnHelp_ZIPArchivio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp_ZIPArchivio.Click
        Supporto.ComprimiArchivio()
    End Sub
    Private Sub btnHelp_FAQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp_FAQ.Click
        Programma.LanciaFAQ()
    End Sub

    Private Sub btnHelp_Schermata_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp_Schermata.Click
        On Error Resume Next
        ' The quick-help file named by pnomefilehelpfast is opened only if it exists in the help
        ' folder, and errors are skipped.
        If IO.File.Exists(IO.Path.Combine(Programma.Folder_Help, Me.pnomefilehelpfast)) Then System.Diagnostics.Process.Start(IO.Path.Combine(Programma.Folder_Help, Me.pnomefilehelpfast))
    End Sub

    Private Sub txtSearchForHelp_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchForHelp.ButtonCustomClick
        ' The search box's custom button only clears the text and starts no search.
        Me.txtSearchForHelp.Text = ""
    End Sub
#End Region

End Class

End Namespace
