' Part of the computation editor control that manages price lists, grouping categories and the
' computation grid. Price lists come from clCPM on the WorkerListini background worker and fill
' the combo when it completes, while WorkerVoci preloads every item of the selected list so that
' Enter in the search box can search it. pPrecaricamento and dizListiniCaricatiCerca are shared
' between these handlers to decide whether a search must wait, load first, or only filter. The
' grouping routines read the project's three grouping categories through t, matching each by any
' of its known names, and either rename them or copy their items into plistaRagg.
Imports System.ComponentModel
Imports System.Threading
Imports LOGICAL_Controlli.STR
Imports LOGICAL_ControlliBase.DialoghiStd
Imports LOGICAL_ControlliBase.DialoghiStd.UtilityDialoghi
Imports LOGICAL_ControlliBase.GestoreControllo
Imports LOGICAL_ControlliBase.Wrapper
Imports LOGICAL_Controlli.DialoghiStd.UtilityDialoghi
Imports LOGICAL_Controlli.GestoreControllo
Imports Syncfusion.Grid
Imports Syncfusion.Windows.Forms.Grid
Imports LOGICAL_STR_TeamSystem
Imports Syncfusion.XlsIO
Imports TERMOLOG.Strumenti
Imports LOGICAL_STR_TeamSystem.CPM
Imports LOGICAL_STR_TeamSystem.ProgettoSTR
Imports LOGICAL_STR_TeamSystem.CPM.JSON

Namespace TERMOLOG.Computi
Partial Public Class ctrCompilaComputo
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    ''' <summary>
    ''' Only the images change, not Enabled. An empty grid gets the disabled-looking image for both
    ''' normal and hover states; otherwise hover gets its own highlighted image. usaCPM picks
    ''' between the CPM and CIC image sets.
    ''' </summary>
    Private Sub abilitaDisabilitaBottoneSalva()

        If grigliaComputi.RowCount = 0 Then
            If usaCPM Then
                btnSalvaSuCIC.Image = My.Resources.salva_su_CPM_2_dis
                btnSalvaSuCIC.HoverImage = My.Resources.salva_su_CPM_2_dis
            Else
                btnSalvaSuCIC.Image = My.Resources.salva_su_CIC_2_dis
                btnSalvaSuCIC.HoverImage = My.Resources.salva_su_CIC_2_dis
            End If

        Else
            If usaCPM Then
                btnSalvaSuCIC.Image = My.Resources.salva_su_CPM_2
                btnSalvaSuCIC.HoverImage = My.Resources.salva_su_CPM_2_over
            Else
                btnSalvaSuCIC.Image = My.Resources.salva_su_CIC_2
                btnSalvaSuCIC.HoverImage = My.Resources.salva_su_CIC_2_over
            End If

        End If
    End Sub


    ''' <summary>
    ''' tipo must not be Nothing, since ToUpper is called on it directly; autore may be Nothing.
    ''' Both comparisons ignore case: ("esterno", "dei") gives "DEI", ("Esterno", Nothing) gives
    ''' "ONLINE", and any tipo other than ESTERNO gives "".
    ''' </summary>
    Private Function dimmiTipoListino(ByVal tipo As String, ByVal autore As String) As String
        If tipo.ToUpper() = "ESTERNO" Then
            If Not IsNothing(autore) AndAlso autore.ToUpper = "DEI" Then
                Return "DEI"
            Else
                Return "ONLINE"
            End If
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Base address for opening projects in the browser, chosen by usaCPM; callers append a
    ''' relative path to it.
    ''' </summary>
    Private Function dammiLinkCIC() As String
        If usaCPM Then
            Return "https://strcicapp.azurewebsites.net/"
        Else
            Return "https://cic-tenant.example/"
        End If

    End Function

    ''' <summary>
    ''' On Error Resume Next makes any failing call fall through to the next statement instead of
    ''' stopping the rename.
    ''' </summary>
    Private Sub RinominaRaggruppatori(Optional nomiDefault As Boolean = False)
        On Error Resume Next
        Dim idCommessa As String = dammiIdProgetto(pNomeProgetto)
        If idCommessa = "" Then Exit Sub
        Dim g As LOGICAL_STR_TeamSystem.CPM.JSON.ProjectGroups = t.GetRaggruppatori(idCommessa)

        Dim idLotto As String
        Dim idCategoria As String
        Dim idBonus As String
        ' Each of the three roles is recognised by either naming set, so the rename can be toggled
        ' back and forth. If several groups match one role, the last one in the list wins.
        For i = 0 To g.Values.Count - 1
            '/////////////////////////////////////////Unità//////////////////////
            If g.Values(i).Description.ToUpper = "UNITÀ" OrElse g.Values(i).Description.ToUpper = "LOTTO" OrElse g.Values(i).Description.ToUpper = "UNITÀ IMMOBILIARE" Then
                idLotto = g.Values(i).GroupId
            End If

            '//////////////Categoria-Opera-TIPO INTERVENTO///////////////////
            If g.Values(i).Description.ToUpper = "CATEGORIA" OrElse g.Values(i).Description.ToUpper = "OPERA" OrElse g.Values(i).Description.ToUpper = "TIPO INTERVENTO" Then
                idCategoria = g.Values(i).GroupId
            End If

            '//////////////Intervento-Mappale-Bonus///////////////////
            If g.Values(i).Description.ToUpper = "INTERVENTO" OrElse g.Values(i).Description.ToUpper = "MAPPALE" OrElse g.Values(i).Description.ToUpper = "BONUS" Then
                idBonus = g.Values(i).GroupId
            End If

        Next

        ' True restores LOTTO/OPERA/MAPPALE, otherwise UNITÀ IMMOBILIARE/TIPO INTERVENTO/BONUS.
        ' The results of the rename calls are never read.
        If nomiDefault Then

            Dim res = t.RenameRaggruppatore(idLotto, "LOTTO")
            res = t.RenameRaggruppatore(idCategoria, "OPERA")
            res = t.RenameRaggruppatore(idBonus, "MAPPALE")
        Else
            Dim res = t.RenameRaggruppatore(idLotto, "UNITÀ IMMOBILIARE")
            res = t.RenameRaggruppatore(idCategoria, "TIPO INTERVENTO")
            res = t.RenameRaggruppatore(idBonus, "BONUS")
        End If


    End Sub

    ''' <summary>
    ''' plistaRagg is rebuilt as exactly three dictionaries before the project check. Index 0 holds
    ''' lotto items, 1 categoria items and 2 bonus items, each mapping MnemonicId to Description. An
    ''' unknown project therefore leaves three empty dictionaries.
    ''' </summary>
    Private Sub caricaElementiRaggruppatori()
        On Error Resume Next
        plistaRagg = New List(Of Dictionary(Of String, String))
        plistaRagg.Add(New Dictionary(Of String, String))
        plistaRagg.Add(New Dictionary(Of String, String))
        plistaRagg.Add(New Dictionary(Of String, String))


        Dim idCommessa As String = dammiIdProgetto(pNomeProgetto)
        If idCommessa = "" Then Exit Sub
        ' The fetched groups are kept in the class-level groups field, not a local, so other
        ' members can reuse them.
        groups = t.GetRaggruppatori(idCommessa)

        Dim idLotto As String
        Dim idCategoria As String
        Dim idBonus As String

        For i = 0 To groups.Values.Count - 1
            '/////////////////////////////////////////Unità//////////////////////
            If groups.Values(i).Description.ToUpper = "UNITÀ" OrElse groups.Values(i).Description.ToUpper = "LOTTO" OrElse groups.Values(i).Description.ToUpper = "UNITÀ IMMOBILIARE" Then
                idLotto = groups.Values(i).GroupId
            End If

            '//////////////Categoria-Opera-TIPO INTERVENTO///////////////////
            If groups.Values(i).Description.ToUpper = "CATEGORIA" OrElse groups.Values(i).Description.ToUpper = "OPERA" OrElse groups.Values(i).Description.ToUpper = "TIPO INTERVENTO" Then
                idCategoria = groups.Values(i).GroupId
            End If

            '//////////////Intervento-Mappale-Bonus///////////////////
            If groups.Values(i).Description.ToUpper = "INTERVENTO" OrElse groups.Values(i).Description.ToUpper = "MAPPALE" OrElse groups.Values(i).Description.ToUpper = "BONUS" Then
                idBonus = groups.Values(i).GroupId
            End If


        Next

        Dim values = t.GetItemsRaggruppatore(idLotto)
        If Not IsNothing(values) Then

            For i = 0 To values.Count - 1
                ' A MnemonicId already present keeps its first description and later duplicates
                ' are skipped, so Add never throws on a repeated key.
                If plistaRagg(0).ContainsKey(values.Values.CustomProperty.Values(i).MnemonicId) = False Then
                    plistaRagg(0).Add(values.Values.CustomProperty.Values(i).MnemonicId, values.Values.CustomProperty.Values(i).Description)
                End If
            Next

        End If

        values = t.GetItemsRaggruppatore(idCategoria)
        If Not IsNothing(values) Then
            For i = 0 To values.Count - 1
                If plistaRagg(1).ContainsKey(values.Values.CustomProperty.Values(i).MnemonicId) = False Then
                    plistaRagg(1).Add(values.Values.CustomProperty.Values(i).MnemonicId, values.Values.CustomProperty.Values(i).Description)
                End If
            Next
        End If

        values = t.GetItemsRaggruppatore(idBonus)
        If Not IsNothing(values) Then
            For i = 0 To values.Count - 1
                If plistaRagg(2).ContainsKey(values.Values.CustomProperty.Values(i).MnemonicId) = False Then
                    plistaRagg(2).Add(values.Values.CustomProperty.Values(i).MnemonicId, values.Values.CustomProperty.Values(i).Description)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Matching is case-insensitive and ignores surrounding spaces. "Subtotale lavori" matches
    ''' because it contains TOTALE, " iva " matches exactly, but "IVA esente" does not.
    ''' </summary>
    Private Function èRigaTotale(ByVal r As Integer) As Boolean
        Return (grigliaComputi(r, 1).Text.ToUpper.Trim.Contains("TOTALE")) OrElse grigliaComputi(r, 1).Text.ToUpper.Trim = "IVA"
    End Function

    ''' <summary>
    ''' The code lookup ignores case, so "im05" also maps. An unknown code is returned as given,
    ''' with its original casing.
    ''' </summary>
    Private Function dammiDescrizioneRaggruppatore(codice As String) As String
        Select Case codice.ToUpper
            Case "IM01" : Return "Accumulo pannelli fotovoltaici - TRAINATO"
            Case "IM02" : Return "BACS (Building Automation and Control Systems)  - TRAINATO"
            Case "IM03" : Return "Colonnine di ricarica - TRAINATO"
            Case "IM04" : Return "Eliminazione barriere architettoniche - TRAINATO"
            Case "IM05" : Return "Isolamento delle strutture opache - TRAINANTE"
            Case "IM06" : Return "Isolamento delle strutture opache - TRAINATO"
            Case "IM07" : Return "Isolamento delle strutture opache e sostituzione serramenti - TRAINATO"
            Case "IM08" : Return "Pannelli fotovoltaici - TRAINATO"
            Case "IM09" : Return "Pannelli solari termici - TRAINANTE"
            Case "IM10" : Return "Pannelli solari termici - TRAINATO"
            Case "IM11" : Return "Schermature solari e chiusure oscuranti - TRAINATO"
            Case "IM12" : Return "Sostituzione dei serramenti - TRAINATO"
            Case "IM13" : Return "Sostituzione generatore - TRAINANTE"
            Case "IM14" : Return "Sostituzione generatore - TRAINATO"

            Case Else : Return codice

        End Select
    End Function


    ''' <summary>
    ''' A True argument reloads the lists from clCPM before reading them; False returns what clCPM
    ''' already holds.
    ''' </summary>
    Private Sub WorkerListini_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles WorkerListini.DoWork
        On Error Resume Next
        Dim ric = CType(e.Argument, Boolean)
        If ric Then
            LOGICAL_STR_TeamSystem.CPM.clCPM.RicaricaListini()
        End If
        e.Result = LOGICAL_STR_TeamSystem.CPM.clCPM.Listini
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        aggiornaQTO()
    End Sub

    ''' <summary>
    ''' A cancelled run leaves Listini as Nothing and triggers the same notice as an empty result.
    ''' The combo is refilled and the previous selection restored in every case.
    ''' </summary>
    Private Sub WorkerListini_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles WorkerListini.RunWorkerCompleted
        Listini = Nothing
        If Not e.Cancelled Then
            Listini = e.Result
        End If

        If IsNothing(Listini) OrElse Listini.Count = 0 Then
            If Not noUI Then
                MsgBox("Nessun listino presente", MsgBoxStyle.Information, "Attenzione")
            End If

        End If
        mostraListiniInCombo()
        settaListinoPrecedente()

    End Sub

    ''' <summary>
    ''' Searches run only on Enter and are refused while the full preload from
    ''' PrecaricamentoPerRicerca is still running. The local t shadows the class-level t inside this
    ''' handler.
    ''' </summary>
    Private Sub TextBoxX1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRicerca.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Enter Then
            If pPrecaricamento Then
                If Not noUI Then
                    MsgBox("Il sistema di ricerca si sta avviando...", MsgBoxStyle.Information, "Inizializzazione")
                End If

                Exit Sub
            End If
            Dim t As String = sender.text

            If IsNothing(dizListiniCaricatiCerca) Then dizListiniCaricatiCerca = New Dictionary(Of String, Boolean)


            ' A list counts as fully loaded only after CaricaTuttoTerminato has recorded it. Text
            ' shorter than three characters is sent as an empty search: "ab" searches "".
            If dizListiniCaricatiCerca.ContainsKey(listinoSelezionato.ID) AndAlso dizListiniCaricatiCerca(listinoSelezionato.ID) Then
                If t.Length < 3 Then
                    ctrVociListino1.cerca("")
                Else
                    ctrVociListino1.cerca(t)
                End If

            Else
                If t.Length < 3 Then
                    ctrVociListino1.CaricaListinoECerca("")

                Else

                    ctrVociListino1.CaricaListinoECerca(t)
                End If
                ' The combo stays locked until CaricaListinoECerca_Terminato re-enables it, so the
                ' list cannot change under a running load.
                Me.cmbListino.Enabled = False

            End If

        End If
    End Sub

    ''' <summary>
    ''' Records the selected list as loaded, so later Enter presses call cerca instead of reloading.
    ''' </summary>
    Private Sub CaricaListinoECerca_Terminato() Handles ctrVociListino1.CaricaTuttoTerminato
        If Not dizListiniCaricatiCerca.ContainsKey(listinoSelezionato.ID) Then
            dizListiniCaricatiCerca.Add(listinoSelezionato.ID, True)
        Else
            dizListiniCaricatiCerca(listinoSelezionato.ID) = True
        End If
        Me.cmbListino.Enabled = True
    End Sub

    Private Sub caricamentoListinoCompletato() Handles ctrVociListino1.CaricamentoTerminato
        Me.btnMostraCodici.Enabled = True

    End Sub

    ''' <summary>
    ''' Only column 12 (remove) and column 1 (check box) react. Clicking the header of column 12
    ''' acts as the expand button. Rows with an embedded control and total/IVA rows are ignored.
    ''' </summary>
    Private Sub grigliaComputi_CellClick(sender As Object, e As GridCellClickEventArgs) Handles grigliaComputi.CellClick
        On Error Resume Next
        Dim griglia As GridControl = CType(sender, GridControl)
        If e.ColIndex <> 12 AndAlso e.ColIndex <> 1 Then Exit Sub

        If e.RowIndex = 0 AndAlso e.ColIndex = 12 Then
            ButtonX3_Click_1(BtnEspandi, EventArgs.Empty)

            Exit Sub
        End If

        Dim r = e.RowIndex
        If Not IsNothing(grigliaComputi(r, 1).Control) Then Exit Sub

        If èRigaTotale(r) Then Exit Sub

        If e.ColIndex = 12 Then 'SU TIPO PARTE
            ' The control and total rows are removed before calcolaTotaleNew fills totale and
            ' pCAB. A fresh total row is then appended with those values, and the save button and
            ' column widths are refreshed.
            griglia.Rows.RemoveRange(r, r)
            rimuoviRigaControllo()
            rimuoviRigaTotale()
            Dim totale As Single
            Dim pCAB As Single
            calcolaTotaleNew(totale, pCAB)
            aggiungiRigaTotaleNew(totale, pCAB)


            abilitaDisabilitaBottoneSalva()

            sistemaLarghezzaColonneGrigliaComputi()
        ElseIf e.ColIndex = 1 Then  'SUI CHECK BOX (ESCLUSIONE VOCI DA COMPUTO METRICO O DA VERIFICHE)

            ' The exclusion flag is stored as the text "True"/"False" in column 5's Tag. Toggling
            ' "False" gives "True" and image 1; toggling "True" gives "False" and image 2.
            griglia(r, 5).Tag = (Not CBool(griglia(r, 5).Tag)).ToString
            griglia(r, 1).ImageIndex = IIf(griglia(r, 5).Tag, 1, 2)
        End If

    End Sub

    ''' <summary>
    ''' Does nothing without a selected list. A busy worker is asked to cancel, and a new one is
    ''' created. Because WorkerVoci is a WithEvents field, assigning it moves the handlers to the
    ''' new worker, so only the new run clears pPrecaricamento.
    ''' </summary>
    Private Sub PrecaricamentoPerRicerca()
        If IsNothing(listinoSelezionato) Then Exit Sub

        If Not WorkerVoci Is Nothing AndAlso WorkerVoci.IsBusy Then
            WorkerVoci.CancelAsync()
        End If

        WorkerVoci = New BackgroundWorker
        WorkerVoci.WorkerSupportsCancellation = True

        ' The argument array always has three entries, read by position in WorkerVoci_DoWork:
        ' mode, list type, list ID.
        Dim par(2) As String
        par(0) = "CaricaTutto"
        par(1) = dimmiTipoListino(cmbListino.SelectedItem.tag.Tipo, cmbListino.SelectedItem.tag.Autore)
        par(2) = listinoSelezionato.ID

        pPrecaricamento = True
        WorkerVoci.RunWorkerAsync(par)
    End Sub

    Private Sub WorkerVoci_DoWork(sender As Object, e As DoWorkEventArgs) Handles WorkerVoci.DoWork
        On Error Resume Next

        Dim par = CType(e.Argument, String())
        Dim mode As String = par(0)
        Dim tipoListino As String = par(1)
        Dim idListino As String = par(2)

        ' Any mode starting with "CaricaTutto" loads every item; any other mode is passed to
        ' VociListino as-is. The result is a two-element array of the items and the mode.
        If mode.StartsWith("CaricaTutto") Then

            e.Result = {clCPM.TutteVociListino(idListino, tipoListino), mode}

        Else
            e.Result = {clCPM.VociListino(idListino, tipoListino, mode), mode}
        End If

    End Sub

    ''' <summary>
    ''' Only the preload flag is cleared here; the result array is not read in this handler.
    ''' </summary>
    Private Sub WorkerVoci_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles WorkerVoci.RunWorkerCompleted
        pPrecaricamento = False
    End Sub


    ''' <summary>
    ''' Runs progress_Thread on its own thread, stored in threadProgress so bloccaThreadProgress can
    ''' stop it. That call therefore needs this one to have run first.
    ''' </summary>
    Private Sub avviaTreadProgress()
        threadProgress = New Thread(AddressOf progress_Thread)
        threadProgress.Start()

    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles btnApriCIC.Click

        ' Opens the project page in the default browser at the base address chosen by
        ' dammiLinkCIC.
        System.Diagnostics.Process.Start(dammiLinkCIC() + "apps/project/projectWd/")
    End Sub

    Private Sub bloccaThreadProgress()
        threadProgress.Abort()
    End Sub


End Class
End Namespace
