' Assembles the graphic annexes of the project report and exports the hourly-simulation charts
' used in it. Each allegato method asks a print helper for every used structure of one kind and
' lets it write its own document in the temp folder. It then appends those documents, in structure
' order, into a hidden TX TextControl that is saved as one annex file in the same folder. Each one
' first deletes the earlier run's per-element files of its prefix, so any file found afterwards
' was written in this run. The chart exporters read results held by MotoreOrario, fill series
' dictionaries keyed by label, and hand them to ctrChartJS for rendering and export.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016


Partial Public Class clProgettoDinamicoPerStampa
    ''' <summary>
    ''' Builds the thermal-bridge annex under On Error Resume Next, so a failing step is skipped and
    ''' the loop goes on. NumPonti starts at the used-bridge count and drops after each used bridge,
    ''' so the append flag CBool(NumPonti = 1) is True only for the last one: with three used
    ''' bridges the flags are False, False, True. The flag reaches the last appended file only while
    ''' that count equals the number of structures the loop selects and every file exists.
    ''' </summary>
    Private Sub allegatoPontiTermici()
        'Allegato Ponti Termici
        On Error Resume Next
        Dim prog As Archivi.clProgetto = ClGlobal.prog
        Dim dir_temp As String = ClGlobal.folderTemp


        Dim nome_file As String = ""
        Dim NumPonti As Integer

        ' The control is only a container: each element's document is appended to it, and its
        ' whole content is saved at the end before it is disposed.
        Dim txt As New TXTextControl.TextControl
        ' Creates the control's handle although it is never placed on a form.
        txt.CreateControl()



        ' Removes bridge documents left in the temp folder by an earlier run, so File.Exists below
        ' only finds files written now.
        Array.ForEach(Directory.GetFiles(dir_temp, "PonteTermico_*" & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC), AddressOf File.Delete)


        NumPonti = prog.IstanzaProprieta.ContaPonti_Utilizzati

        ' Structures are indexed from 1 to gb_numStrutture; other types and unused bridges are
        ' skipped without touching the counter.
        For i As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            If prog.IstanzaProprieta.gb_Strutture(i).Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                If prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    With prog.IstanzaProprieta.gb_Strutture(i)
                        ' Cleared per element: if the helper cannot be created, reading its
                        ' NomeFileFinale fails too and nome_file stays empty, so File.Exists is
                        ' False and the previous bridge's file is not appended again.
                        nome_file = ""
                        Dim num As Integer = CInt(.id)

                        Dim p As Archivi.Elementi.PonteTermicoPerStampa = New Archivi.Elementi.PonteTermicoPerStampa(num, Strumenti.Programma.Nome_dbRelazioneCorrente(dir_temp), prog, dir_temp)

                        ' Bridges whose calculation method is the abacus type are printed with
                        ' StampaAbacoRegione, all others with Stampa; either way the output path
                        ' is then read from NomeFileFinale.
                        If p.MetodoCalcolo = Archivi.Elementi.PonteTermico.TIPO_CALCOLO.ABACO_CESTEC Then
                            p.StampaAbacoRegione()
                        Else
                            p.Stampa()
                        End If
                        nome_file = p.NomeFileFinale
                        p = Nothing
                        If File.Exists(nome_file) Then Strumenti.GestoreTxtControl.AccodaFile(txt, nome_file, CBool(NumPonti = 1))
                        ' Decremented even when the file is missing, so the counter follows used
                        ' bridges, not appended files.
                        NumPonti -= 1




                    End With
                End If
            End If
        Next


        ' The merged annex is saved under a fixed name in the temp folder; the save and Dispose
        ' still run if earlier steps failed, because errors resume.
        Dim nome_file_DOC As String = IO.Path.Combine(ClGlobal.folderTemp, "AllegatoPontiTermici.doc")
        Strumenti.GestoreTxtControl.SalvaFile(txt, nome_file_DOC)
        txt.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the window annex with the same flow as the bridge annex: stale Serramento_ documents
    ''' are deleted, each used Finestra structure is printed by FinestraPerStampa and appended if
    ''' its file exists, and NumFinestre, counting down from the used-window count, marks the last
    ''' one with True.
    ''' </summary>
    Private Sub allegatoSerramenti()
        On Error Resume Next
        Dim prog As Archivi.clProgetto = ClGlobal.prog
        Dim dir_temp As String = ClGlobal.folderTemp


        Dim nome_file As String = ""
        Dim NumFinestre As Integer

        Dim txt As New TXTextControl.TextControl
        txt.CreateControl()

        Array.ForEach(Directory.GetFiles(dir_temp, "Serramento_*" & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC), AddressOf File.Delete)

        NumFinestre = prog.IstanzaProprieta.ContaFinestre_Utilizzate

        For i As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            If prog.IstanzaProprieta.gb_Strutture(i).Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Finestra Then
                If prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    ' As in the bridge annex, clearing nome_file stops a failed element from
                    ' re-appending the previous element's file.
                    nome_file = ""
                    Dim p As New Archivi.Elementi.FinestraPerStampa(prog.IstanzaProprieta.gb_Strutture(i).id, Strumenti.Programma.Nome_dbRelazioneCorrente(dir_temp), prog, True, dir_temp)
                    ' stampa is called with Nothing as its only argument.
                    p.stampa(Nothing)

                    nome_file = p.NomeFileFinale
                    p = Nothing
                    If File.Exists(nome_file) Then Strumenti.GestoreTxtControl.AccodaFile(txt, nome_file, CBool(NumFinestre = 1))

                    NumFinestre -= 1
                End If
            End If
        Next

        Dim nome_file_DOC As String = IO.Path.Combine(ClGlobal.folderTemp, "AllegatoFinestre.doc")
        Strumenti.GestoreTxtControl.SalvaFile(txt, nome_file_DOC)
        txt.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the glazing annex. Glazed elements are stored as opaque structures whose TipoOpaca is
    ''' E_ELEMENTOTRASPARENTE, so both type tests must match before the used flag is checked;
    ''' NumVetri counts down from ContaOpacheVetro_Utilizzate to flag the last appended document.
    ''' </summary>
    Private Sub allegatoVetri()
        On Error Resume Next
        Dim prog As Archivi.clProgetto = ClGlobal.prog
        Dim dir_temp As String = ClGlobal.folderTemp


        Dim nome_file As String = ""
        Dim NumVetri As Integer

        Dim txt As New TXTextControl.TextControl
        txt.CreateControl()

        Array.ForEach(Directory.GetFiles(dir_temp, "Vetro_*" & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC), AddressOf File.Delete)

        NumVetri = prog.IstanzaProprieta.ContaOpacheVetro_Utilizzate

        For i As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            If prog.IstanzaProprieta.gb_Strutture(i).Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                If prog.IstanzaProprieta.gb_Strutture(i).TipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then

                    If prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                        nome_file = ""
                        Dim p As New Archivi.Elementi.OpacaPerStampa(prog.IstanzaProprieta.gb_Strutture(i).id, Strumenti.Programma.Nome_dbRelazioneCorrente(dir_temp), prog, True, True, dir_temp)

                        ' Only the layer stratigraphy is printed for glazing; the verification,
                        ' inertia and vapour sections are switched off whatever the project
                        ' settings say.
                        p.boolStampa_Stratigrafia = True
                        p.boolStampa_Struttura_Verifica = False
                        p.boolStampa_Struttura_Inerzia = False
                        p.boolStampa_Struttura_vapore = False
                        p.Stampa(False)
                        nome_file = p.NomeFileFinale
                        p = Nothing
                        If File.Exists(nome_file) Then Strumenti.GestoreTxtControl.AccodaFile(txt, nome_file, CBool(NumVetri = 1))

                        NumVetri -= 1
                    End If
                End If
            End If
        Next

        Dim nome_file_DOC As String = IO.Path.Combine(ClGlobal.folderTemp, "AllegatoVetri.doc")
        Strumenti.GestoreTxtControl.SalvaFile(txt, nome_file_DOC)
        txt.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the annex of structures against the ground. Each used STRU_VS_TERRENO structure is
    ''' printed by PavimentoPerStampa, which takes the certification-only flag and the id as a
    ''' string. The documents are appended in structure order, with numStrutture counting down from
    ''' ContaPavimentiSuTerreno_Utilizzati to mark the last one.
    ''' </summary>
    Private Sub allegatoStruttVerTer()
        On Error Resume Next
        Dim prog As Archivi.clProgetto = ClGlobal.prog
        Dim dir_temp As String = ClGlobal.folderTemp


        Dim nome_file As String = ""
        Dim numStrutture As Integer

        Dim txt As New TXTextControl.TextControl
        txt.CreateControl()


        'Pavimenti verso terreno, sezioni e planimetria
        numStrutture = prog.IstanzaProprieta.ContaPavimentiSuTerreno_Utilizzati

        ' Stale documents are deleted after the count is read but before any printing, so only
        ' files of this run can pass File.Exists.
        Array.ForEach(Directory.GetFiles(dir_temp, "PavimentoSuTerreno_*" & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC), AddressOf File.Delete)

        For i As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            If prog.IstanzaProprieta.gb_Strutture(i).Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
                If prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    nome_file = ""
                    Dim p As New Archivi.Elementi.PavimentoPerStampa(prog.SoloCERTIFICAZIONE, prog, CStr(prog.IstanzaProprieta.gb_Strutture(i).id), dir_temp)
                    p.Stampa()
                    nome_file = p.NomeFileFinale
                    p = Nothing
                    If File.Exists(nome_file) Then Strumenti.GestoreTxtControl.AccodaFile(txt, nome_file, CBool(numStrutture = 1))
                    numStrutture -= 1

                End If
            End If
        Next

        Dim nome_file_DOC As String = IO.Path.Combine(ClGlobal.folderTemp, "AllegatoStruTer.doc")
        Strumenti.GestoreTxtControl.SalvaFile(txt, nome_file_DOC)
        txt.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the opaque-structures annex in two passes into one control: first the used
    ''' precalculated structures, then the used opaque structures that are not glazing. One counter
    ''' spans both passes. Example: with two precalculated and three opaque structures
    ''' NumPrecalcolata reaches 5; the precalculated documents are appended at 5 and 4, the opaque
    ''' ones at 3, 2 and 1, so only the last opaque one gets True. With no opaque structure the last
    ''' precalculated one reaches 1 and gets the flag.
    ''' </summary>
    Private Sub allegatoStruttureOpache()
        On Error Resume Next
        Dim prog As Archivi.clProgetto = ClGlobal.prog
        Dim dir_temp As String = ClGlobal.folderTemp


        Dim nome_file As String = ""
        Dim NumPrecalcolata As Integer

        Dim txt As New TXTextControl.TextControl
        txt.CreateControl()

        'Precalcolate
        Array.ForEach(Directory.GetFiles(dir_temp, "Precalcolata_*" & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC), AddressOf File.Delete)
        NumPrecalcolata = prog.IstanzaProprieta.ContaPrecalcolate_Utilizzate
        ' The opaque structures appended after the precalculated ones are counted too, so only the
        ' annex's last document gets the last flag.
        For i As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            With prog.IstanzaProprieta.gb_Strutture(i)
                If .Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso Not .TipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE AndAlso .utilizzata Then NumPrecalcolata += 1
            End With
        Next
        ' First pass: precalculated structures take the highest counter values, so none of them is
        ' flagged while opaque structures remain.
        For i As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            If prog.IstanzaProprieta.gb_Strutture(i).Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                If prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    nome_file = ""
                    Dim p As New Archivi.Elementi.PrecalcolataPerStampa(prog.SoloCERTIFICAZIONE, prog.IstanzaProprieta.gb_Strutture(i).id, Strumenti.Programma.Nome_dbRelazioneCorrente(dir_temp), prog, dir_temp)

                    p.Stampa()
                    nome_file = p.NomeFileFinale
                    p = Nothing
                    If File.Exists(nome_file) Then Strumenti.GestoreTxtControl.AccodaFile(txt, nome_file, CBool(NumPrecalcolata = 1))
                    NumPrecalcolata -= 1
                End If
            End If
        Next

        'Struttura_Verticale_*.doc
        Array.ForEach(Directory.GetFiles(dir_temp, "Struttura_*" & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC), AddressOf File.Delete)

        ' If none of stratigraphy, thermohygrometric check or thermal-inertia printing is chosen,
        ' stratigraphy is switched on so each opaque document prints at least that; this changes
        ' the project setting itself, and the transmittance flag takes no part in the test.
        If prog.L10_stampa_OpacheStratigrafia = False And prog.L10_stampa_OpacheVerificaTermoigrometrica = False And prog.L10_stampa_OpacheVerificaInerziaTermica = False Then
            prog.L10_stampa_OpacheStratigrafia = True
        End If

        ' Second pass over the same structure list, continuing the counter left by the first pass.
        For i As Integer = 1 To prog.IstanzaProprieta.gb_numStrutture
            If prog.IstanzaProprieta.gb_Strutture(i).Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Or prog.IstanzaProprieta.gb_Strutture(i).Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then
                If Not prog.IstanzaProprieta.gb_Strutture(i).TipoOpaca = Archivi.clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then
                    If prog.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                        nome_file = ""
                        Dim p As New Archivi.Elementi.OpacaPerStampa(prog.IstanzaProprieta.gb_Strutture(i).id, Strumenti.Programma.Nome_dbRelazioneCorrente(dir_temp), prog, True, True, dir_temp)

                        ' Sections follow the project's L10 print settings, unlike the glazing
                        ' annex where they are fixed.
                        p.boolStampa_Stratigrafia = prog.L10_stampa_OpacheStratigrafia
                        p.boolStampa_Struttura_Verifica = prog.L10_stampa_OpacheVerificaTrasmittanza
                        p.boolStampa_Struttura_vapore = prog.L10_stampa_OpacheVerificaTermoigrometrica
                        p.boolStampa_Struttura_Inerzia = prog.L10_stampa_OpacheVerificaInerziaTermica
                        p.Stampa(False)

                        nome_file = p.NomeFileFinale
                        p = Nothing
                        If File.Exists(nome_file) Then Strumenti.GestoreTxtControl.AccodaFile(txt, nome_file, CBool(NumPrecalcolata = 1))
                        NumPrecalcolata -= 1
                    End If
                End If
            End If
        Next


        Dim nome_file_DOC As String = IO.Path.Combine(ClGlobal.folderTemp, "AllegatoStrutture.doc")
        Strumenti.GestoreTxtControl.SalvaFile(txt, nome_file_DOC)
        txt.Dispose()

    End Sub


    ''' <summary>
    ''' Writes testo centred on the progress bar using the bar's own Graphics: x is half the bar
    ''' width minus half the measured text width, y likewise with heights. Example: a 200-pixel bar
    ''' and 60-pixel text give x = 70.
    ''' </summary>
    Private Sub testoProgress(ByVal progress As Windows.Forms.ProgressBar, ByVal testo As String)

        ' Using disposes the Graphics object as soon as the text is drawn.
        Using Graph As Graphics = progress.CreateGraphics()

        Graph.DrawString(testo, SystemFonts.DefaultFont, Brushes.Black, New PointF(progress.Width / 2 - (Graph.MeasureString(testo, SystemFonts.DefaultFont).Width / 2.0F), progress.Height / 2 - (Graph.MeasureString(testo, SystemFonts.DefaultFont).Height / 2.0F)))
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the file only when it exists.
    ''' </summary>
    Private Sub eliminaFile(ByVal file As String)
        If System.IO.File.Exists(file) Then IO.File.Delete(file)
    End Sub

    ''' <summary>
    ''' Deletes each listed document that exists; missing ones are skipped and the list itself is
    ''' left unchanged.
    ''' </summary>
    Private Sub pulisciTemp(ByVal listaDocumenti As List(Of String))
        For Each sNomeDocumento As String In listaDocumenti
            If System.IO.File.Exists(sNomeDocumento) Then IO.File.Delete(sNomeDocumento)
        Next
    End Sub

    ''' <summary>
    ''' Converts a date into an hour index in the MotoreOrario.climate array, whose first record
    ''' counts as hour 0 of its own day. The time of day is dropped, the whole days since that first
    ''' day are multiplied by 24, and fineGiorno moves to the day's last hour. Example: a date two
    ''' days after the first record gives 48, or 71 with fineGiorno. Dates before the first record
    ''' give negative indexes, which the caller range-checks.
    ''' </summary>
    Private Function gotoChart(ByVal data As Date, ByVal fineGiorno As Boolean) As Integer
        On Error Resume Next
        ' Built only from the year, month and day of the first climate record; its hour is
        ' ignored.
        Dim inizioAnno As New Date(MotoreOrario.climate(0).year, MotoreOrario.climate(0).month, MotoreOrario.climate(0).monthday)

        data = data.Date

        Dim goto_h As Integer = DateDiff(DateInterval.Day, inizioAnno, data)

        goto_h = goto_h * 24

        If fineGiorno Then
            goto_h = goto_h + 23
        End If

        Return goto_h
    End Function

    ''' <summary>
    ''' Returns the Italian clause that completes the report sentence on what the hourly simulation
    ''' computes, chosen by MotoreOrario.TipoDiCalcolo; each clause starts lowercase and ends with a
    ''' full stop, and any other calculation type yields an empty string.
    ''' </summary>
    Private Function StringaTipoSimulazioneDinamica() As String
        Select Case MotoreOrario.TipoDiCalcolo
            Case E_CALCOLO_ORARIO.REALE
                Return "il carico termico dell’edificio con impianto specifico, considerando edificio e impianto reali."
            Case E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
                Return "le temperature di involucro, in free floating, ovvero considerando impianti assenti."
            Case E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H
                Return "il fabbisogno energetico di involuco, considerando un profilo d’uso ideale e potenza disponibile infinita."
            Case E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
                Return "il carico richiesto dall’involucro, considerando il profilo d’uso reale dell’edificio e la potenza disponibile infinita."
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Returns the Italian phrase naming the controlled temperature: indoor air when usaTempAria is
    ''' set, otherwise the indoor operative temperature.
    ''' </summary>
    Private Function StringaSetPoint() As String
        If MotoreOrario.usaTempAria Then
            Return "la temperatura dell’aria interna"
        Else
            Return "la temperatura operante interna"
        End If
    End Function

    ''' <summary>
    ''' Opens the Word file with DocIO, recolours every style whose name contains Termolog and swaps
    ''' its font family and style, then saves over the same file and closes it. Styles without
    ''' Termolog in the name are left untouched.
    ''' </summary>
    Private Sub SettaStile(ByVal nomefile As String, ByVal colore As Color, ByVal carattere As Font)
        Dim documento As New WordDocument(nomefile)

        For Each stile As Style In documento.Styles
            If stile.Name.Contains("Termolog") Then
                stile.CharacterFormat.TextColor = colore
                ' The size comes from the existing style, so styles keep their own sizes and only
                ' family and style change.
                Dim nuovoFont As New Font(carattere.FontFamily, stile.CharacterFormat.Font.Size, carattere.Style)
                stile.CharacterFormat.Font = CType(nuovoFont.Clone(), Font)
            End If
        Next

        ' Compatibility mode is kept when the file is written back.
        documento.SaveOptions.MaintainCompatibilityMode = True
        documento.Save(nomefile)
        documento.Close()
    End Sub

    ''' <summary>
    ''' Defines four series keys, C and H for occupied cooling and heating and Cr and Hr for reduced
    ''' cooling and heating, each with three integers and a caption, and passes them to
    ''' EsportaGraficoBilancioTemperatureTHC.
    ''' </summary>
    Private Sub EsportaGraficoBilancioCoolingHeating()

        Dim lista As New List(Of Tuple(Of String, (Integer, Integer, Integer, String)))

        lista.Add(New Tuple(Of String, (Integer, Integer, Integer, String))("C", (24, 25, 0, "Occupeted Cooling")))
        lista.Add(New Tuple(Of String, (Integer, Integer, Integer, String))("H", (25, 25, 0, "Occupeted Heating")))

        lista.Add(New Tuple(Of String, (Integer, Integer, Integer, String))("Cr", (14, 15, 0, "Reduced Cooling")))
        lista.Add(New Tuple(Of String, (Integer, Integer, Integer, String))("Hr", (15, 15, 0, "Reduced Heating")))

        EsportaGraficoBilancioTemperatureTHC(7, "", lista, True, 2, 3)
    End Sub


    ''' <summary>
    ''' Exports the year-long chart of the hourly simulation for one quantity group picked by
    ''' cmbAsse1: 0 temperatures, 1 energy need, 2 humidification and dehumidification, 3 solar
    ''' radiation. Colours and visibility are keyed by the same label strings as the value series,
    ''' with visibilityGrafico giving one flag per label in order 0 to 7. Over a span above 62 days
    ''' only daily min, max and average rows are charted, otherwise every hour.
    ''' </summary>
    Private Sub esportaGraficoLungo(ByVal cmbAsse1 As Integer, ByVal cmbAsse1Text As String, ByVal visibilityGrafico As List(Of Boolean))
        'STAMPA PREVISIONALE a MESE per tutto l'anno
        On Error Resume Next

        Dim dataIniziale As New Date(2010, 1, 1)
        Dim datafinale As New Date(2010, 12, 31)


        Dim fileGrafico As New Strumenti.Chart.ctrChartJS
        ' Filename suffix from the visibility flags: ta when the list is empty or flag 3 (air
        ' temperature) is on, else top for flag 1, trm for flag 2, pot otherwise. It is chosen
        ' before an empty list is filled, so an empty list yields ta.
        fileGrafico.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, String.Format("RISULTATI_CHART_DIAGRAMMA_ORARIO_{0}.html", If(visibilityGrafico.Count = 0 OrElse visibilityGrafico(3), "ta", IIf(visibilityGrafico(1), "top", IIf(visibilityGrafico(2), "trm", "pot")))))

        fileGrafico.SvuotaGrafico()
        ' Leaves right after clearing the chart when there is no schedule, so nothing is exported.
        If Me.MotoreOrario.schedule Is Nothing OrElse MotoreOrario.schedule.Length = 0 Then Exit Sub

        ' An empty list is filled with eight True values, one per series below; since the list is
        ' a reference type, the caller's list is filled too.
        If visibilityGrafico.Count = 0 Then
            For iVisibility As Short = 0 To 7
                visibilityGrafico.Add(True)
            Next
        End If

        Dim listaColori As New Dictionary(Of String, String)
        Dim listaVisibilityGrafici As New Dictionary(Of String, Boolean)
        ' One opacity for all series colours, embedded in rgba strings that are passed on already
        ' quoted.
        Dim alpha As String = "0.5"

        Dim strTe_air_Temperatura_esterna As String = "θ" & Archivi.My.Resources.e_air_T_esterna
        listaColori.Add(strTe_air_Temperatura_esterna, $"'rgba(112, 187, 216, {alpha})'")
        listaVisibilityGrafici.Add(strTe_air_Temperatura_esterna, visibilityGrafico(0))

        Dim strInt_op_Temp_interna_operante As String = "θ" & Archivi.My.Resources.int_op_T_interna_operante
        listaColori.Add(strInt_op_Temp_interna_operante, $"'rgba(255, 102, 0, {alpha})'")
        listaVisibilityGrafici.Add(strInt_op_Temp_interna_operante, visibilityGrafico(1))

        Dim strInt_rm_Temp_interna_media As String = "θ" & Archivi.My.Resources.int_rm_T_interna_media_radiant
        listaColori.Add(strInt_rm_Temp_interna_media, $"'rgba(190, 153, 193, {alpha})'")
        listaVisibilityGrafici.Add(strInt_rm_Temp_interna_media, visibilityGrafico(2))

        Dim str_int_a As String = "θ" & Archivi.My.Resources.int_a_T_interna_dell_aria
        listaColori.Add(str_int_a, $"'rgba(165, 1, 1, {alpha})'")
        listaVisibilityGrafici.Add(str_int_a, visibilityGrafico(3))

        Dim strHC_nd As String = Archivi.My.Resources.HC_nd_Fabbisogno_di_energia
        listaColori.Add(strHC_nd, $"'rgba(111, 97, 165, {alpha})'")
        listaVisibilityGrafici.Add(strHC_nd, visibilityGrafico(4))

        Dim strFiHUM_Umidificazione As String = "Φ" & Archivi.My.Resources.umidificazione
        listaColori.Add(strFiHUM_Umidificazione, $"'rgba(84, 108, 207, {alpha})'")
        listaVisibilityGrafici.Add(strFiHUM_Umidificazione, visibilityGrafico(5))

        Dim strFiDHU_Deumidificazione As String = "Φ" & Archivi.My.Resources.deumidificazione
        listaColori.Add(strFiDHU_Deumidificazione, $"'rgba(0, 153, 102, {alpha})'")
        listaVisibilityGrafici.Add(strFiDHU_Deumidificazione, visibilityGrafico(6))

        Dim Isol_Radiazione_solare As String = Archivi.My.Resources.Isol_Radiazione_solare
        listaColori.Add(Isol_Radiazione_solare, $"'rgba(255, 191, 0, {alpha})'")
        listaVisibilityGrafici.Add(Isol_Radiazione_solare, visibilityGrafico(7))


        ' Only the dictionaries for the chosen quantity group get entries; the Only dictionaries
        ' stay empty and are passed as such.
        Dim listaValori As New Dictionary(Of String, List(Of Double))
        Dim listaValoriOnly As New Dictionary(Of String, List(Of Double))

        Dim listaValoriSemplificato As New Dictionary(Of String, List(Of Tuple(Of Double, Double, Double)))
        Dim listaValoriOnlySemplificato As New Dictionary(Of String, List(Of Tuple(Of Double, Double, Double)))

        ' Whole-year bounds in climate hours: first hour of the first day, last hour of the last
        ' day.
        Dim Inizio As Integer = gotoChart(dataIniziale, False)
        Dim Fine As Integer = gotoChart(datafinale, True)

        Dim numCalc As Integer = MotoreOrario.climate.Length - 1
        ' The span in days picks the path. For the whole-year span set above, Fine - Inizio is 364
        ' * 24 + 23 = 8759 hours, about 365 days, more than 62, so the daily rows are used.
        Dim SOLOMEDIE As Boolean = CBool(((Fine - Inizio) / 24) > 62)

        ' Values are collected only when both indexes fall inside the climate array; otherwise the
        ' series stay empty, but the chart is still built and exported.
        If Inizio >= 0 AndAlso Fine >= 0 AndAlso Inizio <= numCalc AndAlso Fine <= numCalc Then

            Select Case cmbAsse1
                Case 0 '0Temperature
                    listaValori.Add(strTe_air_Temperatura_esterna, New List(Of Double))
                    listaValori.Add(strInt_op_Temp_interna_operante, New List(Of Double))
                    listaValori.Add(strInt_rm_Temp_interna_media, New List(Of Double))
                    listaValori.Add(str_int_a, New List(Of Double))

                    listaValoriSemplificato.Add(strTe_air_Temperatura_esterna, New List(Of Tuple(Of Double, Double, Double)))
                    listaValoriSemplificato.Add(strInt_op_Temp_interna_operante, New List(Of Tuple(Of Double, Double, Double)))
                    listaValoriSemplificato.Add(strInt_rm_Temp_interna_media, New List(Of Tuple(Of Double, Double, Double)))
                    listaValoriSemplificato.Add(str_int_a, New List(Of Tuple(Of Double, Double, Double)))

                Case 1 '2=fiHC
                    listaValori.Add(strHC_nd, New List(Of Double))
                    listaValoriSemplificato.Add(strHC_nd, New List(Of Tuple(Of Double, Double, Double)))

                Case 2 '3=umidificazione
                    listaValori.Add(strFiHUM_Umidificazione, New List(Of Double))
                    listaValori.Add(strFiDHU_Deumidificazione, New List(Of Double))

                    listaValoriSemplificato.Add(strFiHUM_Umidificazione, New List(Of Tuple(Of Double, Double, Double)))
                    listaValoriSemplificato.Add(strFiDHU_Deumidificazione, New List(Of Tuple(Of Double, Double, Double)))

                Case 3
                    listaValori.Add(Isol_Radiazione_solare, New List(Of Double))
                    listaValoriSemplificato.Add(Isol_Radiazione_solare, New List(Of Tuple(Of Double, Double, Double)))

            End Select

            If SOLOMEDIE Then 'Giornalmente
                ' Rows before dataIniziale are skipped and the loop stops at the first day after
                ' datafinale, so the daily rows are expected in ascending date order.
                For iGiorno As Integer = 0 To MotoreOrario.MediaGiornaliera.Count - 1
                    Dim data As Date = MotoreOrario.MediaGiornaliera.Data(iGiorno)
                    Dim row As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Medie = MotoreOrario.MediaGiornaliera
                    If data >= dataIniziale Then
                        If data > datafinale Then
                            Exit For
                        Else
                            Select Case cmbAsse1
                                Case 0
                                    ' Each tuple holds that day's (Min, Max, Avg) in this order.
                                    listaValoriSemplificato(strTe_air_Temperatura_esterna).Add(New Tuple(Of Double, Double, Double)(row.tetae_air(iGiorno).Min, row.tetae_air(iGiorno).Max, row.tetae_air(iGiorno).Avg))
                                    listaValoriSemplificato(strInt_op_Temp_interna_operante).Add(New Tuple(Of Double, Double, Double)(row.tetaint_op(iGiorno).Min, row.tetaint_op(iGiorno).Max, row.tetaint_op(iGiorno).Avg))
                                    listaValoriSemplificato(strInt_rm_Temp_interna_media).Add(New Tuple(Of Double, Double, Double)(row.tetaint_rm(iGiorno).Min, row.tetaint_rm(iGiorno).Max, row.tetaint_rm(iGiorno).Avg))
                                    listaValoriSemplificato(str_int_a).Add(New Tuple(Of Double, Double, Double)(row.tetaint_a(iGiorno).Min, row.tetaint_a(iGiorno).Max, row.tetaint_a(iGiorno).Avg))
                                Case 1
                                    listaValoriSemplificato(strHC_nd).Add(New Tuple(Of Double, Double, Double)(row.FiHC_nd(iGiorno).Min, row.FiHC_nd(iGiorno).Max, row.FiHC_nd(iGiorno).Avg))
                                Case 2
                                    listaValoriSemplificato(strFiHUM_Umidificazione).Add(New Tuple(Of Double, Double, Double)(row.FiHUM_nd(iGiorno).Min, row.FiHUM_nd(iGiorno).Max, row.FiHUM_nd(iGiorno).Avg))
                                    listaValoriSemplificato(strFiDHU_Deumidificazione).Add(New Tuple(Of Double, Double, Double)(row.FiDHU_nd(iGiorno).Min, row.FiDHU_nd(iGiorno).Max, row.FiDHU_nd(iGiorno).Avg))
                                Case 3
                                    listaValoriSemplificato(Isol_Radiazione_solare).Add(New Tuple(Of Double, Double, Double)(row.I_sol_H(iGiorno).Min, row.I_sol_H(iGiorno).Max, row.I_sol_H(iGiorno).Avg))
                            End Select
                        End If
                    End If

                Next

            Else 'Orario

                ' Hourly path: outdoor temperature and solar radiation come from the climate
                ' records, indoor results from output_t at the same index.
                For iGoto_time As Integer = Inizio To Fine
                    Select Case cmbAsse1
                        Case 0
                            listaValori(strTe_air_Temperatura_esterna).Add(Me.MotoreOrario.climate(iGoto_time).tetae_air)
                            listaValori(strInt_op_Temp_interna_operante).Add(Me.MotoreOrario.output_t(iGoto_time).tetaint_op)

                            listaValori(strInt_rm_Temp_interna_media).Add(Me.MotoreOrario.output_t(iGoto_time).tetaint_rm)

                            listaValori(str_int_a).Add(Me.MotoreOrario.output_t(iGoto_time).tetaint_a)
                        Case 1
                            listaValori(strHC_nd).Add(Me.MotoreOrario.output_t(iGoto_time).FiHC_nd) '2=fiHC

                        Case 2 '3=umidificazione
                            listaValori(strFiHUM_Umidificazione).Add(Me.MotoreOrario.output_t(iGoto_time).FiHUM_nd)
                            listaValori(strFiDHU_Deumidificazione).Add(Me.MotoreOrario.output_t(iGoto_time).FiDHU_nd)
                        Case 3
                            listaValori(Isol_Radiazione_solare).Add(Me.MotoreOrario.climate(iGoto_time).I_sol_H)
                    End Select

                Next

            End If
        End If

        ' The chart title is the caller's axis text.
        Dim titoloCHART As String = cmbAsse1Text

        If SOLOMEDIE Then
            fileGrafico.SetGrafico_OrarioSemplificato(titoloCHART, dataIniziale, datafinale, listaValoriSemplificato, cmbAsse1, listaValoriOnlySemplificato, 5, listaColori, listaVisibilityGrafici, True)
        Else
            fileGrafico.SetGrafico_Orario(titoloCHART, dataIniziale, datafinale, listaValori, cmbAsse1, listaValoriOnly, 5, listaColori, listaVisibilityGrafici, True)
        End If


        ' The chart is loaded and exported before its HTML file is removed below; deleting first
        ' would leave nothing to export.
        fileGrafico.CaricaGrafico(False, "", 0.0F)
        fileGrafico.EsportaPhantom(1600, 0, 0.0F, 0, "", False, False)

        If IO.File.Exists(fileGrafico.NomeFile) Then IO.File.Delete(fileGrafico.NomeFile)

        ' The companion script shares the chart's name with a .js extension and is deleted with
        ' it.
        Dim fileAuxJS As String = System.IO.Path.ChangeExtension(fileGrafico.NomeFile, ".js")
        If IO.File.Exists(fileAuxJS) Then IO.File.Delete(fileAuxJS)

        ' The collections are local; clearing them here only drops their contents early.
        listaColori.Clear()
        listaColori = Nothing

        listaVisibilityGrafici.Clear()
        listaVisibilityGrafici = Nothing


        listaValori.Clear()
        listaValori = Nothing

        listaValoriOnly.Clear()
        listaValoriOnly = Nothing


        listaValoriSemplificato.Clear()
        listaValoriSemplificato = Nothing

        listaValoriOnlySemplificato.Clear()
        listaValoriOnlySemplificato = Nothing
    End Sub

    ''' <summary>
    ''' Exports the monthly under/overheating chart from
    ''' MotoreOrario.StatisticheUnderOverHeatingOccupancy. For each row, UnderHeating and
    ''' OverHeating go into the TUH and TOH series, and the under/overheating hour counts go into
    ''' the UH and OH series, with colours keyed by the same labels. Month labels are abbreviated
    ''' names from MonthName, added only the first time a month appears, while values are added for
    ''' every row, so labels and values pair one to one only when each month has a single row.
    ''' </summary>
    Private Sub EsportaGraficoUnderOverH()
        On Error Resume Next

        Dim fileGrafico As New Strumenti.Chart.ctrChartJS
        fileGrafico.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_STATISTICHE_UNDEROVERH.html")

        fileGrafico.SvuotaGrafico()
        ' Same early exit as the year-long chart when there is no schedule.
        If Me.MotoreOrario.schedule Is Nothing OrElse MotoreOrario.schedule.Length = 0 Then Exit Sub

        Dim listaColori As New Dictionary(Of String, String)
        Dim strTUH As String = "TUH,thres"
        listaColori.Add(strTUH, "'rgb(0, 0, 251)'")
        Dim strTOH As String = "TOH,thres"
        listaColori.Add(strTOH, "'rgb(251, 0, 0)'")

        Dim strUH As String = "ore UH"
        listaColori.Add(strUH, "'rgb(108, 222, 255)'")
        Dim strOH As String = "ore OH"
        listaColori.Add(strOH, "'rgb(255, 222, 108)'")

        Dim listaMesi As New List(Of String)
        Dim MeseCorrente As String = String.Empty

        Dim listaValoriTemperature As New Dictionary(Of String, List(Of Double))
        listaValoriTemperature.Add(strTUH, New List(Of Double))
        listaValoriTemperature.Add(strTOH, New List(Of Double))


        Dim listaValoriHour As New Dictionary(Of String, List(Of Integer))
        listaValoriHour.Add(strUH, New List(Of Integer))
        listaValoriHour.Add(strOH, New List(Of Integer))

        For iCalc As Integer = 0 To MotoreOrario.StatisticheUnderOverHeatingOccupancy.Count - 1
            Dim row As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatUnderOverHeating = MotoreOrario.StatisticheUnderOverHeatingOccupancy(iCalc)
            MeseCorrente = MonthName(row.Mese, True)
            If listaMesi.Contains(MeseCorrente) = False Then listaMesi.Add(MeseCorrente)


            listaValoriTemperature(strTUH).Add(row.UnderHeating)
            listaValoriTemperature(strTOH).Add(row.OverHeating)

            listaValoriHour(strUH).Add(row.hourUnderH)
            listaValoriHour(strOH).Add(row.hourOverH)
        Next

        ' Hour counts (integers) and temperatures (doubles) are passed as separate dictionaries,
        ' together with the month labels.
        fileGrafico.SetGrafico_OrarioUnderOverH(listaMesi.ToArray, listaValoriHour, listaValoriTemperature, listaColori)

        ' Loaded and exported like the year-long chart, but here the HTML file is kept afterwards.
        fileGrafico.CaricaGrafico(False, "", 0.0F)
        fileGrafico.EsportaPhantom(1600, 0, 0.0F, 0, "", False, False)

        listaMesi.Clear()
        listaMesi = Nothing

        listaColori.Clear()
        listaColori = Nothing

        listaValoriTemperature.Clear()
        listaValoriTemperature = Nothing

        listaValoriHour.Clear()
        listaValoriHour = Nothing

    End Sub
End Class
