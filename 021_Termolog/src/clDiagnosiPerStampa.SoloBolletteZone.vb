' Collects the IDs of the structures brought in by structure replacements, and prints the
' diagnosis report limited to one section. caricaMigliorate reads the collective scenario of each
' building unit and of the building itself, using ClGlobal.edificio and ClGlobal.folderTemp. It
' fills three class-level ID lists and recreates them on each call. Both print methods follow one
' pattern: start a progress thread, call StampaRelazioneDiagnosi with a single section code, abort
' the thread, then open the produced file if it exists. Errors do not reach callers, because both
' print methods run under On Error Resume Next.
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio

Partial Public Class clDiagnosiPerStampa

    ''' <summary>
    ''' Only replacements of type E_STRUTTURA contribute. A unit with no collective scenario, or
    ''' with no structure replacement, adds nothing.
    ''' </summary>
    Private Sub caricaMigliorate()
        ' The lists are recreated here, so a second call starts from empty lists instead of adding
        ' to earlier results.
        listaIDOpacheMigliorate = New List(Of Integer)
        listaIDPrecalcolateMigliorate = New List(Of Integer)
        listaIDSerramentiMigliorate = New List(Of Integer)

        Dim scenario As Certificazione.Scenari
        Dim ScenarioCollettivo As Certificazione.Scenario

        For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            ' Each unit's scenarios are loaded by its GUID from the temp folder before its
            ' collective scenario is requested.
            scenario = New Certificazione.Scenari(ClGlobal.edificio.UnitàImmobiliari(i).GUID, ClGlobal.folderTemp)
            scenario.Carica(True, "")
            ScenarioCollettivo = scenario.GetScenarioCollettivo(ClGlobal.edificio.UnitàImmobiliari(i).GUID, ClGlobal.folderTemp)
            If Not (ScenarioCollettivo Is Nothing) Then
                If ScenarioCollettivo.HaSostituzioneDiStruttura Then
                    For k As Integer = 0 To ScenarioCollettivo.Sostituzioni.Count - 1
                        If ScenarioCollettivo.Sostituzioni(k).Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                            Select Case ScenarioCollettivo.Sostituzioni(k).TipoStruttura

                                ' A positive IdDopo goes into the opaque list unchanged. A zero or
                                ' negative IdDopo is stored negated in the precalculated list, so
                                ' -12 is recorded as 12 and 0 as 0. The Contains checks keep each
                                ' ID once, even when several units use the same replacement
                                ' structure.
                                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE To Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

                                    If ScenarioCollettivo.Sostituzioni(k).IdDopo > 0 Then
                                        If Not listaIDOpacheMigliorate.Contains(ScenarioCollettivo.Sostituzioni(k).IdDopo) Then
                                            listaIDOpacheMigliorate.Add(ScenarioCollettivo.Sostituzioni(k).IdDopo)
                                        End If
                                    Else
                                        If Not listaIDPrecalcolateMigliorate.Contains(-ScenarioCollettivo.Sostituzioni(k).IdDopo) Then
                                            listaIDPrecalcolateMigliorate.Add(-ScenarioCollettivo.Sostituzioni(k).IdDopo)
                                        End If
                                    End If

                                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                    If Not listaIDSerramentiMigliorate.Contains(ScenarioCollettivo.Sostituzioni(k).IdDopo) Then
                                        listaIDSerramentiMigliorate.Add(ScenarioCollettivo.Sostituzioni(k).IdDopo)
                                    End If

                            End Select

                        End If
                    Next
                End If
            End If
        Next


        ' The building's own collective scenario is read the same way and merged into the same
        ' lists, so an ID already found on a unit is not added again.
        scenario = New Certificazione.Scenari(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
        scenario.Carica(True, "")
        ScenarioCollettivo = scenario.GetScenarioCollettivo(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
        If Not (ScenarioCollettivo Is Nothing) Then
            If ScenarioCollettivo.HaSostituzioneDiStruttura Then
                For k As Integer = 0 To ScenarioCollettivo.Sostituzioni.Count - 1
                    If ScenarioCollettivo.Sostituzioni(k).Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                        Select Case ScenarioCollettivo.Sostituzioni(k).TipoStruttura

                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE To Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

                                If ScenarioCollettivo.Sostituzioni(k).IdDopo > 0 Then
                                    If Not listaIDOpacheMigliorate.Contains(ScenarioCollettivo.Sostituzioni(k).IdDopo) Then
                                        listaIDOpacheMigliorate.Add(ScenarioCollettivo.Sostituzioni(k).IdDopo)
                                    End If
                                Else
                                    If Not listaIDPrecalcolateMigliorate.Contains(-ScenarioCollettivo.Sostituzioni(k).IdDopo) Then
                                        listaIDPrecalcolateMigliorate.Add(-ScenarioCollettivo.Sostituzioni(k).IdDopo)
                                    End If
                                End If

                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                If Not listaIDSerramentiMigliorate.Contains(ScenarioCollettivo.Sostituzioni(k).IdDopo) Then
                                    listaIDSerramentiMigliorate.Add(ScenarioCollettivo.Sostituzioni(k).IdDopo)
                                End If

                        End Select

                    End If
                Next
            End If
        End If

    End Sub


    ''' <summary>
    ''' Prints only report section "6" and opens the resulting file; a message is shown only when
    ''' the print raised an error and left no file.
    ''' </summary>
    Public Sub stampaSoloBollette()
        ' 02/09/2023 Try/End Try tolti. Inserito On Error Resume Next
        On Error Resume Next
        ' The progress display runs on its own thread so it keeps updating while the print holds
        ' this thread.
        Dim threadMostraProgress As New Threading.Thread(AddressOf mostraProgressThread)
        threadMostraProgress.Start()


        Dim sezioni As New List(Of String)
        Dim nomeFile As String = ""
        sezioni.Add("6")

        ' Err is cleared first so that afterwards it reflects only the print call. It is then
        ' copied into locals at once, because later statements run under Resume Next and could
        ' overwrite it.
        Err.Clear()
        StampaRelazioneDiagnosi(sezioni, nomeFile, Nothing, False, Nothing, Nothing)
        Dim stampaFallita As Boolean = (Err.Number <> 0)
        Dim descrizioneErrore As String = Err.Description

        ' The progress thread is aborted whether the print succeeded or not.
        threadMostraProgress.Abort()
        ' 02/09/2023 rimossa da qui la gestione della form di progress per evitare chiamate incrociate al codice dall'interfaccia

        ' Errors skipped inside the print leave Err set even when the file was written, so only a
        ' print that produced no file is reported as failed.
        If stampaFallita AndAlso Not IO.File.Exists(nomeFile) Then
            MsgBox(descrizioneErrore, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' This is also reached when errors were skipped but a file exists; in that case the file
        ' is opened and no message is shown.
        If IO.File.Exists(nomeFile) Then
            StampaGenerica.ApriFile(nomeFile, False, False)
        End If
    End Sub


    ''' <summary>
    ''' Same flow as stampaSoloBollette for section "7", except that Err is never inspected. A print
    ''' that fails simply ends without opening anything or showing a message.
    ''' </summary>
    Public Sub stampaSoloZone()
        ' 02/09/2023 Try/End Try tolti. Inserito On Error Resume Next
        On Error Resume Next
        Dim threadMostraProgress As New Threading.Thread(AddressOf mostraProgressThread)
        threadMostraProgress.Start()

        Dim sezioni As New List(Of String)
        Dim nomeFile As String = ""
        sezioni.Add("7")


        StampaRelazioneDiagnosi(sezioni, nomeFile, Nothing, False, Nothing, Nothing)

        threadMostraProgress.Abort()
        ' 02/09/2023 rimossa da qui la gestione della form di progress per evitare chiamate incrociate al codice dall'interfaccia

        If IO.File.Exists(nomeFile) Then
            ' The file is opened only when the path left in nomeFile points to an existing file.
            StampaGenerica.ApriFile(nomeFile, False, False)
        End If
    End Sub

End Class
