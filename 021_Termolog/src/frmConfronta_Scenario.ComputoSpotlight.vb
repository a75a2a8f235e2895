' Part of the scenario-comparison form. It checks whether a new replacement conflicts with others
' in the same scenario, and checks that a structure replacement with zero quantity has a cause
' worth reporting. It launches the external estimate program and reads its total back, handles
' painting, key and button events, and builds the guided tour. Scenario.Sostituzioni, SpotLights,
' ctrSpot and CtrConfrontaIntervento1 are the shared state. For the tour,
' MostraSpotlightsStruttura fills SpotLights and saves the archive first, then MostraSpotlights
' creates ctrSpot if needed and loads the list, and closing ctrSpot marks every step's Tag as
' seen.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione.Sostituzione
Imports System.Runtime.CompilerServices
Imports TERMOLOG.Archivi.Edificio
Imports System.IO
Imports TERMOLOG.Strumenti
Imports Newtonsoft.Json
Imports LibraryEvidenzia
Imports TERMOLOG.Strumenti.Archivi
Imports TERMOLOG.Computi

Partial Public Class frmConfronta_Scenario
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Returns False when another replacement with Tipo 0 and IdDopo 0 falls in the same category
    ''' as nuovaSost. The categories are 1 for windows, 2 for the opaque elements and boxes, 3 for
    ''' ground structures and 4 for thermal bridges. Only a new replacement that itself has Tipo 0
    ''' and IdDopo 0 is checked; any other returns True at once. Example: a new E_PORTA maps to 2,
    ''' an existing E_PARETE also maps to 2, so the result is False and stringaMSG reads "una parete
    ''' [...]".
    ''' </summary>
    Private Function ControllaDuplicazioni(nuovaSost As Certificazione.Sostituzione, nNUOVA As Integer, ByRef stringaMSG As String) As Boolean
        ' With On Error Resume Next, a failing statement is skipped and execution continues, so
        ' funzionante keeps whatever value it had reached.
        On Error Resume Next
        Dim funzionante As Boolean = True
        Dim tipoFoto As Integer, tipoPrec As Integer

        ' tipoFoto stays 0 for a structure type not listed below, and no category in the loop is
        ' 0.
        If nuovaSost.Tipo = 0 And nuovaSost.IdDopo = 0 Then

            Select Case nuovaSost.TipoStruttura


                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                    tipoFoto = 1

                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA,
                     Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO,
                     Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                    tipoFoto = 2

                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                    tipoFoto = 3

                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                    tipoFoto = 4
            End Select

            ' stringaMSG is rewritten for each replacement examined, so it names the conflicting
            ' one only when the loop ends through Exit For.
            For i As Integer = 0 To Scenario.Sostituzioni.Count - 1
                Dim sost As Certificazione.Sostituzione = Scenario.Sostituzioni(i)
                ' nNUOVA is the position of the new replacement inside the same list, so it is
                ' skipped rather than matched against itself.
                If i <> nNUOVA Then
                    If sost.Tipo = 0 And sost.IdDopo = 0 Then
                        Select Case sost.TipoStruttura
                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                tipoPrec = 1
                                stringaMSG = "un elemento trasparente [" & sost.DescPrima & "]."

                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                                tipoPrec = 2
                                stringaMSG = "una parete [" & sost.DescPrima & "]."

                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                                tipoPrec = 2
                                stringaMSG = "una copertura [" & sost.DescPrima & "]."

                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                                tipoPrec = 2
                                stringaMSG = "un pavimento [" & sost.DescPrima & "]."

                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                                tipoPrec = 2
                                stringaMSG = "un soffitto [" & sost.DescPrima & "]."

                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                                tipoPrec = 2
                                stringaMSG = "una porta [" & sost.DescPrima & "]."

                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                                tipoPrec = 2
                                stringaMSG = "un cassonetto [" & sost.DescPrima & "]."

                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                                tipoPrec = 3
                                stringaMSG = "una struttura verso il terreno [" & sost.DescPrima & "]."

                            Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                                tipoPrec = 4
                                stringaMSG = "un ponte termico [" & sost.DescPrima & "]."

                        End Select

                        ' The first replacement with the same category stops the scan, leaving
                        ' stringaMSG describing that one.
                        If tipoFoto = tipoPrec Then
                            funzionante = False : Exit For
                        End If
                    End If
                End If
            Next

        End If
        Return funzionante
    End Function

    ''' <summary>
    ''' Gives the first column all the width the second leaves free. For example, a ListView 400
    ''' wide with a second column of 120 gets a first column of 280. With fewer than two columns
    ''' nothing changes.
    ''' </summary>
    Private Sub SistemaLColonne()
        On Error Resume Next
        If ListView1.Columns.Count < 2 Then Return
        ListView1.Columns(0).Width = ListView1.Width - ListView1.Columns(1).Width
    End Sub

    ''' <summary>
    ''' Returns False and shows a message only when the current replacement has Tipo 0 and a cost
    ''' quantity of exactly 0; in every other case it returns True. The message depends on the
    ''' structure found through IdPrima.
    ''' </summary>
    Private Function controllaSuperficie() As Boolean
        Dim sonoNullo As Boolean = False
        Dim sonoZoneNonRiscaldate As Boolean = False

        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then

            If CtrConfrontaIntervento1.Sostituzione.Tipo = 0 AndAlso
                    CtrConfrontaIntervento1.CtrConfronta_Costi1.CostoIntervento.Quantita = 0 Then

                ' The upper bound gb_numStrutture is inclusive, so the index runs one past a
                ' zero-based count. If no id matches, both flags stay False and the "not used"
                ' message is shown.
                For i As Integer = 0 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture

                    If ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).id = CtrConfrontaIntervento1.Sostituzione.IdPrima Then

                        ' The first query, with False, decides the orientation message. The
                        ' second, with True, is made only when the first returns False and decides
                        ' the unheated-zone message.
                        sonoNullo = clCollezioneDispersioni_11300.StrutturaUtilizzataInRelazione(ClGlobal.folderTemp, ClGlobal.prog,
                                                                                       ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).Tipo,
                                                                                       ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).id, False)

                        If Not sonoNullo Then
                            sonoZoneNonRiscaldate = clCollezioneDispersioni_11300.StrutturaUtilizzataInRelazione(ClGlobal.folderTemp, ClGlobal.prog,
                                                                                       ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).Tipo,
                                                                                       ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).id, True)
                        End If

                        Exit For
                    End If
                Next i

                If sonoNullo Then
                    MsgBox("La superficie è nulla: Verificare l'orientamento", MsgBoxStyle.Information, Archivi.My.Resources.Attenzione)
                    Return False
                Else
                    If sonoZoneNonRiscaldate Then
                        MsgBox("La superficie è nulla: Struttura appartenente ad una zona non riscaldata", MsgBoxStyle.Information, Archivi.My.Resources.Attenzione)
                        Return False
                    Else
                        MsgBox("La superficie è nulla: Struttura da sostituire non utilizzata", MsgBoxStyle.Information, Archivi.My.Resources.Attenzione)
                        Return False
                    End If
                End If

            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs TERMOLOG.Computi.exe and waits for it to exit. On exit code 0 it asks
    ''' HelperComputi.calcolaTotale for the scenario's total, writes it to totale and returns True.
    ''' On -4 it starts the program again with the last argument set to "1". Any other code returns
    ''' False and leaves totale untouched.
    ''' </summary>
    Private Function MostraComputo(ByRef totale As Double) As Boolean
        On Error Resume Next
        'apre computi
        Me.UseWaitCursor = True
        Dim utente As String = LoginCloud.HelperLogin.dammiBaseURL
        Dim printer As New Process
        Dim secondo_tentativo As Boolean = False
        Dim controller As Double
        ' The loop repeats for as long as the program keeps exiting with -4; it ends only on 0 or
        ' another code.
        Do While True
            'avvio computi
            printer.StartInfo.FileName = Path.Combine(Programma.Folder_Eseguibile(), "TERMOLOG.Computi.exe")
            ' Each argument is wrapped in double quotes. In order they are the current relative
            ' path, "|" followed by the scenario description, the temp folder, the scenario GUID,
            ' the cache folder, a blank argument, the base URL, an empty argument, "0", and the
            ' retry flag.
            printer.StartInfo.Arguments = """" & Programma.PathRelXCorrente & """" &
                                          " ""|" & Scenario.Descrizione & """" &
                                          " """ & ClGlobal.folderTemp & """" &
                                          " """ & Scenario.GUID & """" &
                                          " """ & Programma.Folder_Cache() & """" &
                                          " "" """ &
                                          " """ & utente.ToString & """" &
                                          " """"" &
                                          " ""0"" " &
                                           """" & IIf(secondo_tentativo, "1", "0") & """"
            printer.Start()
            printer.WaitForExit()
            Me.UseWaitCursor = False
            ' The -1 default matters under On Error Resume Next. If reading ExitCode fails, codice
            ' stays -1 and the loop leaves through Exit Do.
            Dim codice As Integer = -1
            codice = printer.ExitCode

            If codice = 0 Then
                ComputiCloud.HelperComputi.calcolaTotale(Scenario.GUID, ClGlobal.folderTemp, controller)
                totale = controller
                secondo_tentativo = False
                printer.Dispose()
                Return True
            ElseIf codice = -4 Then 'connessione al servizio cloud computi fallita 
                'richiede un nuovo processo
                secondo_tentativo = True


            Else
                Exit Do
            End If

        Loop

        printer.Dispose()
        Return False
    End Function

    ''' <summary>
    ''' Writes the total into the given text box only when the estimate succeeded; otherwise the box
    ''' keeps its value.
    ''' </summary>
    Private Sub MostraComputo(ByRef txt As RensaTra.Controlli.LogicalTextBox)
        On Error Resume Next
        Dim controller As Double = 0
        If MostraComputo(controller) Then
            txt.Value = controller
        End If
    End Sub

    Private Sub btnComputoCostoFissoStrutture_Click(sender As Object, e As EventArgs) Handles btnComputoCostoFissoStrutture.Click
        MostraComputo(txtCostoFissoStrutture)
    End Sub

    ''' <summary>
    ''' Draws only a top edge, separating the panel from what lies above it.
    ''' </summary>
    Private Sub PanelComputo_Paint(sender As Object, e As PaintEventArgs) Handles PanelComputo.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.Width - 1, 0)
    End Sub

    Private Sub PanelSostituzioni_Paint(sender As Object, e As PaintEventArgs) Handles PanelSostituzioni.Paint
        ' The border is silver when disegnaBordo is set and white otherwise.
        e.Graphics.DrawRectangle(IIf(disegnaBordo, Pens.Silver, Pens.White), 0, 0, sender.Width - 1, sender.Height - 1)
    End Sub

    ''' <summary>
    ''' Shared handler for both buttons. The Superbonus button clears classicaSuperbonus, the other
    ''' sets it, and MostraSelezione then redraws for the new choice.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnSelezionaSuperbonus.Click, btnSelezionaClassico.Click
        If sender Is btnSelezionaSuperbonus Then
            classicaSuperbonus = False
        Else
            classicaSuperbonus = True
        End If
        MostraSelezione()

    End Sub

    Private Sub ListView1_KeyDown(sender As Object, e As KeyEventArgs) Handles ListView1.KeyDown
        ' Cancel and Delete go through the same handler as the delete button, and only while that
        ' button is enabled.
        If e.KeyCode = Keys.Cancel OrElse e.KeyCode = Keys.Delete Then
            If btnElimina.Enabled Then btnElimina_Click(btnElimina, EventArgs.Empty)
        End If
    End Sub

    Private Sub ToolStrip1_Paint(sender As Object, e As PaintEventArgs) Handles ToolStrip1.Paint
        On Error Resume Next
        ' Outlines the strip in its own back colour, painting over its outermost ring of pixels.
        Dim p As New Pen(CType(sender.backcolor, Color))
        e.Graphics.DrawRectangle(p, 0, 0, sender.Width - 1, sender.Height - 1)
        p.Dispose()
    End Sub

    Private Sub SplitContainerMain_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainerMain.Paint
        ' The splitter between the list of changes and the detail panel is drawn as a silver line,
        ' as the edges of the panels beside it are; with one panel collapsed there is none.
        If SplitContainerMain.Panel1Collapsed OrElse SplitContainerMain.Panel2Collapsed Then Return
        ' Integer division centres the line in the splitter. For example, SplitterDistance 300 and
        ' SplitterWidth 5 give x = 300 + 2 = 302.
        Dim x As Integer = SplitContainerMain.SplitterDistance + SplitContainerMain.SplitterWidth \ 2
        e.Graphics.DrawLine(Pens.Silver, x, 0, x, SplitContainerMain.Height - 1)
    End Sub

    ''' <summary>
    ''' Adding an intervention reuses the new-item handler.
    ''' </summary>
    Private Sub btnAggiungiIntervento_Click(sender As Object, e As EventArgs) Handles btnAggiungiIntervento.Click
        btnNuovo_Click(btnAggiungiIntervento, EventArgs.Empty)
    End Sub

#Region "Spot"

    ''' <summary>
    ''' ctrSpot is created once and then reused by every later tour.
    ''' </summary>
    Private Sub init_SpotLight()
        On Error Resume Next
        If ctrSpot Is Nothing Then
            ctrSpot = New ctrSpotLight(Me)
        End If
    End Sub

    Private Sub MostraSpotlights()
        On Error Resume Next
        ' An empty or missing list never creates ctrSpot.
        If SpotLights Is Nothing OrElse SpotLights.Count = 0 Then Exit Sub
        init_SpotLight()
        ctrSpot.New_Load(SpotLights)
    End Sub

    ''' <summary>
    ''' Rebuilds SpotLights from scratch on each call. The steps are added only when forza is set or
    ''' the archive says the structure tour has not been seen.
    ''' </summary>
    Private Sub MostraSpotlightsStruttura(Optional forza As Boolean = False)
        On Error Resume Next
        SpotLights = New SpotLights
        Dim newSpot As ArchivioSpotLights = ArchivioSpotLights.CaricaArchivio(Programma.Nome_FileSpotlights)
        ' Adds the tour's entry when the archive lacks it, so Visto has an entry to read and the
        ' save below stores it.
        If Not newSpot.ContainsKey(ArchivioSpotLight.SPOT.Confronta_Sostituzione_Struttura) Then newSpot.Add(New ArchivioSpotLight(ArchivioSpotLight.SPOT.Confronta_Sostituzione_Struttura))

        If forza OrElse Not newSpot.Visto(ArchivioSpotLight.SPOT.Confronta_Sostituzione_Struttura) Then
            SpotLights.AddRange(GetSpotlights_Struttura)
        End If
        ' The archive is saved whether or not steps were added, before the tour is shown.
        ArchivioSpotLights.SalvaArchivio(Programma.Nome_FileSpotlights, newSpot)

        MostraSpotlights()
    End Sub

    ''' <summary>
    ''' Builds the tour steps in display order: title card, state-of-fact panel, improved-structure
    ''' combo, quick-creation button, cost panel, add button, OK button. Only the three middle
    ''' structure steps carry the tour's Tag; the others have Tag Nothing.
    ''' </summary>
    Private Function GetSpotlights_Struttura() As SpotLights
        Dim sl As New SpotLights

        Dim s As SpotLight = GetSpotlights_Titolo("Scenario di intervento" & vbNewLine &
                                                  "per la sostituzione di una struttura")
        sl.Add(s)

        s = New SpotLight(CtrConfrontaIntervento1.PanelStatoDiFatto)
        s.Tag = ArchivioSpotLight.SPOT.Confronta_Sostituzione_Struttura
        s.Titolo = "Scegli la struttura dello stato di fatto" & vbNewLine &
                   "che vuoi migliorare"
        s.FontTitolo = New Font(clFont.Swis_Lt_BT, 35, FontStyle.Bold)
        ' The title's vertical position follows the form height; a form 700 high places it at 350.
        s.LocationTitolo = New Point(100, Me.Height / 2)
        s.Descrizione = vbNewLine & "Usa i filtri per cambiare tipologia"
        s.FontDescrizione = New Font("Arial", 18, FontStyle.Regular)
        s.Skippable = False
        s.Arrow = False
        sl.Add(s)

        s = New SpotLight(CtrConfrontaIntervento1.cmbDopo)
        s.Tag = ArchivioSpotLight.SPOT.Confronta_Sostituzione_Struttura
        s.Titolo = "Seleziona la" & vbNewLine &
            "struttura migliorata"
        s.FontTitolo = New Font(clFont.Swis_Lt_BT, 35, FontStyle.Bold)
        s.LocationTitolo = New Point(100, Me.Height / 3)
        s.FontDescrizione = New Font("Arial", 18, FontStyle.Regular)
        s.Skippable = False
        s.Arrow = True
        sl.Add(s)

        s = New SpotLight(CtrConfrontaIntervento1.btnCreazioneRapida)
        s.Tag = ArchivioSpotLight.SPOT.Confronta_Sostituzione_Struttura
        s.Titolo = "Usa le funzioni automatiche" & vbNewLine &
            "per creare rapidamente" & vbNewLine &
            "la nuova struttura"
        s.FontTitolo = New Font(clFont.Swis_Lt_BT, 35, FontStyle.Bold)
        s.FontDescrizione = New Font("Arial", 18, FontStyle.Regular)
        s.Skippable = False
        s.Arrow = True
        sl.Add(s)

        s = GetSpotlights_Computo()
        sl.Add(s)

        s = GetSpotlights_Aggiungi()
        sl.Add(s)

        s = GetSpotlights_OK()
        sl.Add(s)

        Return sl
    End Function

    ''' <summary>
    ''' A title card built without a target control and with no Tag.
    ''' </summary>
    Private Function GetSpotlights_Titolo(titolo As String) As SpotLight

        Dim s As New SpotLight
        s.Tag = Nothing
        s.Titolo = titolo
        s.FontTitolo = New Font(clFont.Swis_Lt_BT, 35, FontStyle.Bold)
        s.Descrizione = vbNewLine & "Guida rapida di TERMOLOG"
        s.FontDescrizione = New Font("Arial", 18, FontStyle.Regular)
        s.Skippable = False
        s.Arrow = False

        Return s

    End Function

    Private Function GetSpotlights_Computo() As SpotLight

        Dim s As New SpotLight(CtrConfrontaIntervento1.CtrConfronta_Costi1)
        s.Tag = Nothing
        s.Titolo = "Inserisci il preventivo per l’analisi economica"
        s.FontTitolo = New Font(clFont.Swis_Lt_BT, 35, FontStyle.Bold)
        s.LocationTitolo = New Point(100, 100)
        s.Descrizione = vbNewLine & "utilizza Computi in Cloud per realizzare un computometrico dettagliato"
        s.FontDescrizione = New Font("Arial", 18, FontStyle.Regular)
        s.Skippable = False
        s.Arrow = False

        Return s
    End Function

    Private Function GetSpotlights_Aggiungi() As SpotLight

        Dim s As New SpotLight(btnNuovo)
        s.Tag = Nothing
        s.Titolo = "Aggiungi un nuovo intervento" & vbNewLine &
            "nello stesso scenario"
        s.FontTitolo = New Font(clFont.Swis_Lt_BT, 35, FontStyle.Bold)
        s.LocationTitolo = New Point(Me.Width / 3, Me.Height / 3)
        s.Descrizione = vbNewLine & "applica più sostituzioni per scenari avanzati"
        s.FontDescrizione = New Font("Arial", 18, FontStyle.Regular)
        s.Skippable = False
        s.Arrow = True

        Return s
    End Function
    Private Function GetSpotlights_OK() As SpotLight
        Dim s As New SpotLight(OK_Button)
        s.Tag = Nothing
        s.Titolo = "Registra lo scenario completo"
        s.FontTitolo = New Font(clFont.Swis_Lt_BT, 35, FontStyle.Bold)
        s.Descrizione = vbNewLine & "premi SALVA e CHIUDI quando hai terminato per salvare lo scenario"
        s.FontDescrizione = New Font("Arial", 18, FontStyle.Regular)
        s.Skippable = False
        s.Arrow = True

        Return s

    End Function

    ''' <summary>
    ''' Passes every non-null step's Tag to SettaVisto, including the Nothing tags of the shared
    ''' steps. Closing the tour therefore marks it seen even when it was forced.
    ''' </summary>
    Private Sub ctrSpot_Closed(sender As Object, e As EventArgs) Handles ctrSpot.Closed
        For Each s As SpotLight In SpotLights
            If s Is Nothing Then Continue For
            ArchivioSpotLights.SettaVisto(Programma.Nome_FileSpotlights, s.Tag)
        Next

    End Sub

    ''' <summary>
    ''' Forcing shows the tour even when the archive already marks it as seen.
    ''' </summary>
    Private Sub btnSpotlight_Click(sender As Object, e As EventArgs) Handles btnSpotlight.Click
        MostraSpotlightsStruttura(forza:=True)
    End Sub

    ''' <summary>
    ''' The button's Tag holds a relative or absolute URL. pPreAWS is prepended unless the
    ''' lower-cased URL already contains it. The local file name is the text after the last "/".
    ''' </summary>
    Private Sub ButtonX1_Click_1(sender As Object, e As EventArgs) Handles ButtonX1.Click
        On Error Resume Next
        Dim url As String = ButtonX1.Tag
        If url Is Nothing OrElse String.IsNullOrEmpty(url) Then Exit Sub
        If url <> "" AndAlso url.ToLower.Contains(pPreAWS) = False Then
            url = pPreAWS & url
        End If
        Dim file As String = Path.Combine(Strumenti.Programma.Folder_Help, url.Substring(url.LastIndexOf("/") + 1))
        Dim controller As Boolean = False
        Dim ris As String = ""
        ' When online, any older copy is deleted and downloaded again. When offline, a copy
        ' already in the help folder is still opened below.
        If Strumenti.Programma.ConnessoInternet(controller, ris) Then
            If IO.File.Exists(file) Then IO.File.Delete(file)
            My.Computer.Network.DownloadFile(url, file)

        End If

        If IO.File.Exists(file) Then Process.Start(file)
    End Sub

    ''' <summary>
    ''' Opens the URL stored in the Tag with the system's default handler, and only when a
    ''' connection is reported.
    ''' </summary>
    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        On Error Resume Next
        Dim url As String = ButtonX2.Tag

        Dim connesso As Boolean = True
        Dim ris As String = ""
        If Strumenti.Programma.ConnessoInternet(connesso, ris) Then
            Process.Start(url)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Turns each photovoltaic system created by the comparison control into its own replacement
    ''' with Tipo 2 and SottoTipo 3. Each gets a fresh GUID as its plant state and its own copy of
    ''' the source system file. The systems are then added to the building and the list is
    ''' refreshed.
    ''' </summary>
    Private Sub CtrConfrontaIntervento1_CreanImpiantiFotovoltaici(listaImpianti As List(Of cl_SolareFotovoltaico), nomefileImpianto As String) Handles CtrConfrontaIntervento1.CreanImpiantiFotovoltaici
        On Error Resume Next
        ' The newest replacement, the one that raised the event, is labelled with the first
        ' building unit's name.
        Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1).DescDopo = String.Format(" [{0}]", ClGlobal.edificio.UnitàImmobiliari(0).Nome)
        For Each sFoto As cl_SolareFotovoltaico In listaImpianti
            Dim sost As New Certificazione.Sostituzione
            sost.Tipo = 2
            sost.SottoTipo = 3
            sost.StatoImpianto = System.Guid.NewGuid.ToString
            sost.GUIDSolareFoto = sFoto.GUID
            ' Each system is labelled with the unit named by its first unit GUID.
            sost.DescDopo = String.Format(" [{0}]", ClGlobal.edificio.UnitàImmobiliari.Find(sFoto.listGUID_UI(0)).Nome)
            Scenario.Sostituzioni.Add(sost)
            sFoto.Stato = sost.StatoImpianto
            Dim nomefileImpiantoAppo As String = Archivi.Solare.NomiFile.nomeFileSlrY_2012(ClGlobal.folderTemp, sost.GUIDSolareFoto, sost.StatoImpianto)
            ' The copy's name is built from the system GUID and the new state, so every
            ' replacement gets its own file.
            File.Copy(nomefileImpianto, nomefileImpiantoAppo)
        Next
        ClGlobal.edificio.SolariFotovoltaici.AddRange(listaImpianti)

        CtrConfrontaIntervento1.Sostituzione.DescDopo = String.Format(" [{0}]", ClGlobal.edificio.UnitàImmobiliari(0).Nome)
        Mostra()
        ' After Mostra refreshes the list, the last row is selected.
        Me.ListView1.Items(Me.ListView1.Items.Count - 1).Selected = True

    End Sub

End Class
