' Saves calculation results to XML and works out generator, distribution, storage and emission
' efficiencies for the cl11300_2017 calculator. On saving, Epix5_Certificazione_SalvataggioDati
' calls Salva_Problematiche_DettaglioImpianto, then Epix5_Risultati_SalvaXML, then updates the
' progress bar and status label. The generator methods take a starting percentage, subtract seven
' point corrections F1 to F7 stored on the output object, and divide by 100. The other calculation
' methods form seasonal energy ratios per plant system or heated zone, replace ratios that
' isNumero rejects with 1, and can write a text trace through the shared swrScrivi writer. Each
' method uses On Error Resume Next, so a failing statement is skipped and the next one runs.
Imports System.Web
Imports System.IO
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports TERMOLOG.Computi.TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "SALVATAGGIO"

    ''' <summary>
    ''' CalcoloOrario picks the hourly save helper or the 2013 helper. Both get the scenario and
    ''' diagnosis flags, building, project and temp folder. In both, MettiDaParteRisultati(Me) is
    ''' called on the current calculator before any SalvaXML call.
    ''' </summary>
    Protected Sub Epix5_DettaglioImpianto_SalvaXML()
        ' An error while building or saving a helper is skipped, so the method can return without
        ' having saved anything.
        On Error Resume Next

        If CalcoloOrario Then
            Dim nf As New clSalvataggio_DettagliImpianto_Orario(StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, Edificio, progettoCorrente, folderTemp, StoCalcolando_DIAGNOSI_tailoredNormalizzato)

            nf.MettiDaParteRisultati(Me)
            ' In single-step mode the hourly helper saves only when AbilitaTXT is on, and then
            ' only for the first heated zone's GUID and the current StepDiCalcolo. With AbilitaTXT
            ' off, nothing is written.
            If CalcoloSingoloStep Then
                'solo per debug singolo step
                If AbilitaTXT Then
                    nf.SalvaXML(ZoneRiscaldate(0).GUID, StepDiCalcolo)
                End If
            Else
                nf.SalvaXML()
            End If

            nf = Nothing
        Else
            ' Unlike the hourly helper, the 2013 helper also receives CosaCalcolo.
            Dim nf As New clSalvataggio_DettagliImpianto_2013(CosaCalcolo, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, Edificio, progettoCorrente, folderTemp, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
            nf.MettiDaParteRisultati(Me)
            nf.SalvaXML()

            nf = Nothing
        End If
    End Sub

    Private Sub Epix5_Problematiche_SalvaXML()
        On Error Resume Next

        ' The problem list is saved only when CosaCalcolo is 0. Any other value leaves the method
        ' before the city flags are copied.
        If Not CosaCalcolo = 0 Then Exit Sub

        ' The TORINO and TRENTO flags are copied onto gestioneProblematiche before its SalvaXML
        ' call, so the save sees this calculation's values.
        gestioneProblematiche.StoCalcolandoConComuneTORINO = StoCalcolandoConComuneTORINO
        gestioneProblematiche.StoCalcolandoConComuneTRENTO = StoCalcolandoConComuneTRENTO

        gestioneProblematiche.SalvaXML(folderTemp, Edificio.GUID, StoCalcolandoScenario_Migliorato)
    End Sub

    Private Sub Epix5_Risultati_SalvaXML()
        On Error Resume Next

        ' With centralized heating, the building's certificate output is saved once. Otherwise
        ' each property unit saves its own, and a building with no units saves nothing here.
        If Edificio.CENTRALIZZATO_Riscaldamento Then
            Edificio.out_Certificazione_2013.SalvaXML()
        Else
            For Each Unità As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                Unità.out_Certificazione_2013.SalvaXML()
            Next
        End If
    End Sub

    Private Sub Epix5_Certificazione_SalvataggioDati()
        On Error Resume Next
        ' Problems and plant detail are saved first, then the certificate results; the progress
        ' update runs only after both.
        Salva_Problematiche_DettaglioImpianto()

        Epix5_Risultati_SalvaXML()

        If MostraStato Then
            ' The value is raised by at most one, and only while below maximum, so the bar never
            ' goes past its maximum.
            If progressBar.maximum > progressBar.value Then
                If progressBar.value < progressBar.maximum Then
                    progressBar.value += 1
                End If
            End If

            ' refresh is skipped for a ToolStripProgressBar. The parent repaint is also skipped
            ' for ProgressBarX, so only other bar types repaint their container.
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()

            ' The label is updated only if one exists. It is refreshed straight away so the text
            ' shows while the save runs.
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Resources.Salvataggio_dati
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If
    End Sub

#End Region

#Region "CALCOLO"

#Region "GENERATORI"

    ''' <summary>
    ''' Fossil-fuel generator: cmbTipoGeneratore chooses the starting percentage Valore1 and which
    ''' corrections are written to out. Corrections a branch does not set keep whatever value out
    ''' already holds, because nothing here resets them. The start is stored in ValorePartenza, all
    ''' seven corrections are subtracted, and the result over 100 becomes Eta_gn.
    ''' </summary>
    Private Sub Epix5_Generazione_Semplificato_CombustibileFossile_Eta_gn(ByVal gen_XML As clGeneratoreBase_XML, ByRef out As clGeneratore_Calcolo_2013_OUTPUT_PerServizio)
        On Error Resume Next
        Dim gen As clGeneratore_Gas_CombustibileFossile = gen_XML
        ' Each flag is true only when its combo is at index 0, and only then is the matching
        ' correction written.
        Dim boolF2NoAssenza As Boolean = gen.cmbF2 = 0
        Dim boolF3_F6NoAssenza As Boolean = gen.cmbF3_F6 = 0
        Dim boolF4NoAssenza As Boolean = gen.cmbF4 = 0
        Dim boolF5NoAssenza As Boolean = gen.cmbF5 = 0
        Dim boolF7NoAssenza As Boolean = gen.cmbF3_F6 = 0

        ' out.F1 is the x value of the piecewise-linear F1 correction curve.
        Dim potNomOriginale As Double = out.F1

        Dim Valore1 As Double
        Select Case gen.cmbTipoGeneratore
            Case 0
                'Tipo IV dell'UNI TS 11300:2014 – Generatori standard di potenza fino a 400 kW

                If gen.chkGenPrima1996 And gen.chkGenUnaStella Then
                    ' The start is 100 minus a sum of points. Example: 100 - (2+4+10) = 84, and
                    ' the last branch gives 100 - (2+8) = 90.
                    Valore1 = 100 - (2 + 4 + 10)
                ElseIf gen.chkGenPrima1996 Then
                    Valore1 = 100 - (2 + 4 + 10)
                ElseIf gen.chkGenUnaStella Then
                    Valore1 = 100 - (2 + 10)
                Else
                    Valore1 = 100 - (2 + 8)
                End If
                ' y2 is a straight-line interpolation between (x0,y0) and (x1,y1). Example: x2 = 3
                ' in the 2–4 band gives (1/2)*6 - (-1/2)*2 = 3 + 1 = 4. Up to 1 gives 0, and above
                ' 4 gives 6.
                Dim x1, y1, x0, y0 As Double
                Dim x2 As Double = potNomOriginale
                Dim y2 As Double
                If x2 <= 1 Then
                    y2 = 0
                ElseIf x2 > 1 And x2 <= 2 Then
                    x1 = 2
                    y1 = 2
                    x0 = 1
                    y0 = 0
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                ElseIf x2 > 2 And x2 <= 4 Then
                    x1 = 4
                    y1 = 6
                    x0 = 2
                    y0 = 2
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                Else
                    y2 = 6
                End If
                out.correzioneF1 = y2

                If boolF2NoAssenza Then
                    ' The F2 correction here is 10 - 1 = 9 points.
                    out.correzioneF2 = 10 - 1
                End If

                If boolF3_F6NoAssenza Then
                    out.correzioneF3 = 2
                End If

                If boolF4NoAssenza Then
                    out.correzioneF4 = 2
                End If
            Case 1
                'Tipo V dell'UNI TS 11300:2014 – Potenza superiore a 400 kW
                Valore1 = 100 - (1 + 6)
                Dim x1, y1, x0, y0 As Double
                Dim x2 As Double = potNomOriginale
                Dim y2 As Double
                If x2 <= 1 Then
                    y2 = 0
                ElseIf x2 > 1 And x2 <= 2 Then
                    x1 = 2
                    y1 = 2
                    x0 = 1
                    y0 = 0
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                ElseIf x2 > 2 And x2 <= 4 Then
                    x1 = 4
                    y1 = 5
                    x0 = 2
                    y0 = 2
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                Else
                    y2 = 6
                End If
                out.correzioneF1 = y2

                If boolF2NoAssenza Then
                    out.correzioneF2 = 4
                End If

                If boolF4NoAssenza Then
                    out.correzioneF4 = 1
                End If
            Case 2
                'Tipo III dell'UNI TS 11300:2014 – Generatori termici a condensazione

                If gen.chkGenPrima1996 And gen.chkGenUnaStella Then
                    ' Start of 100 - (4+2+8) = 86 when chkGenPrima1996 is set; otherwise 88 or 90.
                    Valore1 = 100 - (4 + 2 + 8)
                ElseIf gen.chkGenPrima1996 Then
                    Valore1 = 100 - (4 + 2 + 8)
                ElseIf gen.chkGenUnaStella Then
                    Valore1 = 100 - (2 + 10)
                Else
                    Valore1 = 100 - (2 + 8)
                End If
                ' The F1 curve uses narrow bands, 0 to 1 over 1–1.25 and 1 to 2 over 1.25–1.5.
                ' Example: x2 = 1.375 gives (0.125/0.25)*2 - (-0.125/0.25)*1 = 1.5. Above 1.5
                ' gives 6.
                Dim x1, y1, x0, y0 As Double
                Dim x2 As Double = potNomOriginale
                Dim y2 As Double
                If x2 <= 1 Then
                    y2 = 0
                ElseIf x2 > 1 And x2 <= 1.25 Then
                    x1 = 1.25
                    y1 = 1
                    x0 = 1
                    y0 = 0
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                ElseIf x2 > 1.25 And x2 <= 1.5 Then
                    x1 = 1.5
                    y1 = 2
                    x0 = 1.25
                    y0 = 1
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                Else
                    y2 = 6
                End If
                out.correzioneF1 = y2

                If boolF2NoAssenza Then
                    out.correzioneF2 = 1
                End If

                If boolF4NoAssenza Then
                    out.correzioneF4 = 1
                End If

                If boolF5NoAssenza Then
                    out.correzioneF5 = 1
                End If

                ' The F6 correction of 2 here depends on boolF7NoAssenza.
                If boolF7NoAssenza Then
                    out.correzioneF6 = 2
                End If
            Case 3

                'Tipo VI dell'UNI TS 11300:2014 – Generatori stadi o modulari

                Select Case gen.cmbSaltoTermicoF7
                    Case 0
                        Valore1 = 104
                        If boolF5NoAssenza Then out.correzioneF5 = 3
                    Case 1
                        Valore1 = 101
                        If boolF5NoAssenza Then out.correzioneF5 = 3
                    Case 2
                        Valore1 = 99
                        If boolF5NoAssenza Then out.correzioneF5 = 2
                End Select

                ' When chkF2 is ticked, its 3 points take precedence over the combo-based 1 point.
                If gen.chkF2 Then
                    out.correzioneF2 = 3
                ElseIf boolF2NoAssenza Then
                    out.correzioneF2 = 1
                End If

                ' The F7 correction is read from a table with cmbF7 as the row and
                ' cmbSaltoTermicoF7 as the column; row 0 adds nothing. Example: cmbF7 = 2 with
                ' salto index 1 gives F7 = 3 on a start of 101.
                Select Case gen.cmbF7
                    Case 0
                    Case 1
                        Select Case gen.cmbSaltoTermicoF7
                            Case 0
                                out.correzioneF7 = 4
                            Case 1
                                out.correzioneF7 = 2
                            Case 2
                                out.correzioneF7 = 1
                        End Select
                    Case 2
                        Select Case gen.cmbSaltoTermicoF7
                            Case 0
                                out.correzioneF7 = 6
                            Case 1
                                out.correzioneF7 = 3
                            Case 2
                                out.correzioneF7 = 2
                        End Select
                    Case 3
                        Select Case gen.cmbSaltoTermicoF7
                            Case 0
                                out.correzioneF7 = 7
                            Case 1
                                out.correzioneF7 = 4
                            Case 2
                                out.correzioneF7 = 3
                        End Select
                End Select
            Case 4
                'Tipo VII dell'UNI TS 11300:2014 – Generatori ad aria calda senza condensazione
                Valore1 = 100 - (2 + 8)

                If boolF2NoAssenza Then
                    out.correzioneF2 = 3
                End If
            Case 5
                'Tipo VIII dell'UNI TS 11300:2014 – Generatori ad aria calda con condensazione
                Valore1 = 100 - (7)

                If boolF2NoAssenza Then
                    out.correzioneF2 = 2
                End If
            Case 6
                ' Case 6 starts at 100. A type index outside 0–6 leaves Valore1 at 0, so only the
                ' negated corrections remain.
                Valore1 = 100

                If boolF2NoAssenza Then
                    out.correzioneF2 = 1
                End If
        End Select

        ' The start is stored before the corrections so that out holds both the start and the
        ' final efficiency.
        out.ValorePartenza = Valore1

        ' Example for case 0 with no checkboxes, x2 = 3 and flags F2, F3 and F4 on, taking F5–F7
        ' as zero: 90 - 4 - 9 - 2 - 2 = 73, so Eta_gn = 0.73.
        Valore1 += -out.correzioneF1
        Valore1 += -out.correzioneF2
        Valore1 += -out.correzioneF3
        Valore1 += -out.correzioneF4
        Valore1 += -out.correzioneF5
        Valore1 += -out.correzioneF6
        Valore1 += -out.correzioneF7

        out.Eta_gn = Valore1 / 100
    End Sub

    ''' <summary>
    ''' Biomass generator: the start comes from gen.ValoreBase_Semp rather than a per-type table. A
    ''' zero start records a serious generator error, but the calculation still goes on and produces
    ''' a value made only of negated corrections. The same subtract-and-divide step as the fossil
    ''' method follows.
    ''' </summary>
    Private Sub Epix5_Generazione_Semplificato_Biomassa_Eta_gn(ByVal gen_XML As clGeneratoreBase_XML, ByRef out As clGeneratore_Calcolo_2013_OUTPUT_PerServizio, ByVal CT As cl_CentraleTermica)
        On Error Resume Next
        Dim gen As clGeneratore_Biomassa = gen_XML
        Dim boolF2NoAssenza As Boolean = gen.cmbF2 = 0
        Dim boolF3_F6NoAssenza As Boolean = gen.cmbF3_F6 = 0
        Dim boolF4NoAssenza As Boolean = gen.cmbF4 = 0
        Dim boolF5NoAssenza As Boolean = gen.cmbF5 = 0
        ' boolF6NoAssenza is read from the same combo as boolF3_F6NoAssenza, so the F3 and F6
        ' corrections switch on together.
        Dim boolF6NoAssenza As Boolean = gen.cmbF3_F6 = 0

        Dim Valore1 As Double = gen.ValoreBase_Semp
        out.ValorePartenza = Valore1
        Dim potNomOriginale As Double

        If Valore1 = 0 Then
            Dim problemaRisc As New Strumenti.clErrore
            problemaRisc.Categoria = Strumenti.clErrore.E_CATEGORIA.GENERATORE
            problemaRisc.Descrizione = String.Format("{0} - {1} - Rendimento a potenza nominale = 0", CT.Nome, gen_XML.NomeGeneratore)
            problemaRisc.Grave = True
            ' GoToDove joins "Generatori", the plant GUID and the generator GUID with "|"
            ' separators.
            problemaRisc.GoToDove = "Generatori|" & CT.GUID & "|" & gen_XML.GUID_XML
            problemaRisc.ErroreDiCalcolo = True
            gestioneProblematiche.Aggiungi(problemaRisc)
            problemaRisc = Nothing
        End If

        ' AndAlso means the cast to clGeneratore_Biomassa is evaluated only when
        ' boolHoAccumulo_2013 is true. Forcing out.F1 to 1 overwrites the stored value and makes
        ' the F1 correction 0, because x2 <= 1 gives y2 = 0.
        If gen_XML.boolHoAccumulo_2013 AndAlso CType(gen_XML, clGeneratore_Biomassa).boolHoAccumuloInerziale_2013 Then
            out.F1 = 1
        End If
        potNomOriginale = out.F1

        ' Types 0, 1 and 4 use the 1–2–4 F1 curve (0, 2, 6 points). Types 2, 3 and 5 use the
        ' 1–1.5–2 curve (0, 1, 2 points) and give 6 above 2. Example on the second curve: x2 =
        ' 1.75 gives 0.5*2 - (-0.5)*1 = 1.5.
        Select Case gen.cmbTipoGeneratore
            Case 0
                Dim x1, y1, x0, y0 As Double
                Dim x2 As Double = potNomOriginale
                Dim y2 As Double
                'Non ha possibilità di avere giudizio1, quindi il valore1 è per giudizio2
                'X1 è potenza specifica valore di default 1 kW/kW
                If x2 <= 1 Then
                    y2 = 0
                ElseIf x2 > 1 And x2 <= 2 Then
                    x1 = 2
                    y1 = 2
                    x0 = 1
                    y0 = 0
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                ElseIf x2 > 2 And x2 <= 4 Then
                    x1 = 4
                    y1 = 6
                    x0 = 2
                    y0 = 2
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                Else
                    y2 = 6
                End If
                out.correzioneF1 = y2
                If boolF3_F6NoAssenza Then
                    out.correzioneF3 = 4
                End If
            Case 1
                Dim x1, y1, x0, y0 As Double
                Dim x2 As Double = potNomOriginale
                Dim y2 As Double
                If x2 <= 1 Then
                    y2 = 0
                ElseIf x2 > 1 And x2 <= 2 Then
                    x1 = 2
                    y1 = 2
                    x0 = 1
                    y0 = 0
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                ElseIf x2 > 2 And x2 <= 4 Then
                    x1 = 4
                    y1 = 6
                    x0 = 2
                    y0 = 2
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                Else
                    y2 = 6
                End If
                out.correzioneF1 = y2
                If boolF2NoAssenza Then
                    out.correzioneF2 = 9
                End If
                If boolF3_F6NoAssenza Then
                    out.correzioneF3 = 2
                End If
                If boolF4NoAssenza Then
                    out.correzioneF4 = 2
                End If
            Case 2
                Dim x1, y1, x0, y0 As Double
                Dim x2 As Double = potNomOriginale
                Dim y2 As Double
                If x2 <= 1 Then
                    y2 = 0
                ElseIf x2 > 1 And x2 <= 1.5 Then
                    x1 = 1.5
                    y1 = 1
                    x0 = 1
                    y0 = 0
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                ElseIf x2 > 1.5 And x2 <= 2 Then
                    x1 = 2
                    y1 = 2
                    x0 = 1.5
                    y0 = 1
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                Else
                    y2 = 6
                End If
                out.correzioneF1 = y2
                If boolF2NoAssenza Then
                    out.correzioneF2 = 2
                End If
                If boolF4NoAssenza Then
                    out.correzioneF4 = 1
                End If
                If boolF5NoAssenza Then
                    out.correzioneF5 = 1
                End If
                If boolF6NoAssenza Then
                    out.correzioneF6 = 2
                End If
            Case 3
                Dim x1, y1, x0, y0 As Double
                Dim x2 As Double = potNomOriginale
                Dim y2 As Double
                If x2 <= 1 Then
                    y2 = 0
                ElseIf x2 > 1 And x2 <= 1.5 Then
                    x1 = 1.5
                    y1 = 1
                    x0 = 1
                    y0 = 0
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                ElseIf x2 > 1.5 And x2 <= 2 Then
                    x1 = 2
                    y1 = 2
                    x0 = 1.5
                    y0 = 1
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                Else
                    y2 = 6
                End If
                out.correzioneF1 = y2
                If boolF2NoAssenza Then
                    out.correzioneF2 = 1
                End If
                If boolF5NoAssenza Then
                    out.correzioneF5 = 2
                End If
                If boolF6NoAssenza Then
                    out.correzioneF6 = 2
                End If
                ' Here F7 depends on cmbF7 alone (3, 5 or 6 points), unlike the fossil table that
                ' also uses the thermal-jump index.
                Select Case gen.cmbF7
                    Case 0
                    Case 1
                        out.correzioneF7 = 3
                    Case 2
                        out.correzioneF7 = 5
                    Case 3
                        out.correzioneF7 = 6
                End Select
            Case 4
                Dim x1, y1, x0, y0 As Double
                Dim x2 As Double = potNomOriginale
                Dim y2 As Double
                If x2 <= 1 Then
                    y2 = 0
                ElseIf x2 > 1 And x2 <= 2 Then
                    x1 = 2
                    y1 = 2
                    x0 = 1
                    y0 = 0
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                ElseIf x2 > 2 And x2 <= 4 Then
                    x1 = 4
                    y1 = 6
                    x0 = 2
                    y0 = 2
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                Else
                    y2 = 6
                End If
                out.correzioneF1 = y2
                If boolF3_F6NoAssenza Then
                    out.correzioneF3 = 4
                End If
            Case 5
                Dim x1, y1, x0, y0 As Double
                Dim x2 As Double = potNomOriginale
                Dim y2 As Double
                If x2 <= 1 Then
                    y2 = 0
                ElseIf x2 > 1 And x2 <= 1.5 Then
                    x1 = 1.5
                    y1 = 1
                    x0 = 1
                    y0 = 0
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                ElseIf x2 > 1.5 And x2 <= 2 Then
                    x1 = 2
                    y1 = 2
                    x0 = 1.5
                    y0 = 1
                    y2 = (x2 - x0) / (x1 - x0) * y1 - (x2 - x1) / (x1 - x0) * y0
                Else
                    y2 = 6
                End If
                out.correzioneF1 = y2
        End Select


        ' Example: a base of 88 with F1 = 0 and F3 = 4, other corrections zero, gives 84, so
        ' Eta_gn = 0.84.
        Valore1 += -out.correzioneF1
        Valore1 += -out.correzioneF2
        Valore1 += -out.correzioneF3
        Valore1 += -out.correzioneF4
        Valore1 += -out.correzioneF5
        Valore1 += -out.correzioneF6
        Valore1 += -out.correzioneF7

        out.Eta_gn = Valore1 / 100
    End Sub

#End Region

#Region "SISTEMI IMPIANTISTICI - distribuzione e accumulo"

    ''' <summary>
    ''' For each hot-water plant system: Eta_g_d divides Q_w_er_in by the distribution input plus
    ''' the recirculation auxiliaries weighted by fp_EnEl_Off, and Eta_g_s divides the distribution
    ''' input by the storage input. All quantities are seasonal, and any ratio that isNumero rejects
    ''' becomes 1.
    ''' </summary>
    Private Sub Epix5_W_SI_RendimentiSottosistemi_DistribuzioneAccumulo()
        On Error Resume Next
        Dim sNomeApp As String
        ' The trace is written only when AbilitaTXT is on. The file name comes from
        ' CreaNomeTxt_2013 plus ".txt" and an existing file is overwritten. The shared swrScrivi
        ' field is replaced here and closed at the end, so two of these methods must not write
        ' traces at the same time.
        If AbilitaTXT Then
            sNomeApp = CreaNomeTxt_2013("W_SI_RendimentiSottosistemi_DistribuzioneAccumulo", False)
            swrScrivi = New StreamWriter(sNomeApp & ".txt", False)
        End If

        For Each SI As cl_SistemaImpiantistico_W In SistemiImpiantistici_W
            If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & SI.Nome)

            ' Example: 900 / (1000 + 50*2) = 900/1100 ≈ 0.818.
            SI.outETA.Eta_g_d = SI.outERO.Q_w_er_in_Stagionale / (SI.outDIS.Qd_W_in_Stagionale + SI.outDIS.Qaux_W_d_ricircolo_Stagionale * progettoCorrente.fp_EnEl_Off)
            If Not Strumenti.Programma.isNumero(SI.outETA.Eta_g_d) Then SI.outETA.Eta_g_d = 1
            ' Example: 1000 / 1250 = 0.8. When the storage input is zero the ratio is tested by
            ' isNumero and set to 1 if rejected.
            SI.outETA.Eta_g_s = SI.outDIS.Qd_W_in_Stagionale / SI.outACC.Qs_W_in_Stagionale
            If Not Strumenti.Programma.isNumero(SI.outETA.Eta_g_s) Then SI.outETA.Eta_g_s = 1

            If AbilitaTXT Then swrScrivi.WriteLine("Eta_g_d: " & SI.outETA.Eta_g_d)
            If AbilitaTXT Then swrScrivi.WriteLine("Eta_g_s: " & SI.outETA.Eta_g_s)
            If AbilitaTXT Then swrScrivi.WriteLine("")
        Next
        If AbilitaTXT Then swrScrivi.Close()
    End Sub

#End Region

#Region "EMISSIONE RIMZ"

    ''' <summary>
    ''' For each heated zone, the emission losses, emission auxiliaries and regulation losses are
    ''' summed over the branches that are active for StatoIMPIANTO_H. The sums then give the total
    ''' emission and regulation efficiencies. A zone with no active branches has all sums at 0, so
    ''' both ratios equal 1 when Qprimo is not zero.
    ''' </summary>
    Private Sub Epix5_H_ZR_Rendimento_Emissione()
        On Error Resume Next
        Dim sNomeApp As String
        If AbilitaTXT Then
            sNomeApp = CreaNomeTxt_2013("H_ZR_Rendimento_Emissione", False)
            swrScrivi = New StreamWriter(sNomeApp & ".txt", False)
        End If

        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate
            If AbilitaTXT Then swrScrivi.WriteLine("Zona riscaldata: " & ZR.Descrizione)
            If AbilitaTXT Then swrScrivi.WriteLine("")

            Dim Ql_e_Stagionale As Double = 0
            Dim Qaux_e_Stagionale As Double = 0
            Dim Ql_rg_Stagionale As Double = 0

            For Each rmf As cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H)
                Ql_e_Stagionale += rmf.outFABB_EFF_H_2013.Ql_e_Stagionale
                Qaux_e_Stagionale += rmf.outEMI.Qaux_e_Stagionale
                Ql_rg_Stagionale += rmf.outFABB_EFF_H_2013.Ql_rg_Stagionale
            Next

            ' Auxiliary emission energy is weighted by fp_EnEl_Off. Example: 1000 / (1000 + 50 +
            ' 2*10) = 1000/1070 ≈ 0.935. The isNumero fallback of 1 also applies here.
            ZR.outETA_H_2013.eta_tot_e = ZR.outFABB_IDEALE_H.Qprimo_Stagionale / (ZR.outFABB_IDEALE_H.Qprimo_Stagionale + Ql_e_Stagionale + progettoCorrente.fp_EnEl_Off * Qaux_e_Stagionale)
            If Not Strumenti.Programma.isNumero(ZR.outETA_H_2013.eta_tot_e) Then ZR.outETA_H_2013.eta_tot_e = 1
            If AbilitaTXT Then swrScrivi.WriteLine("QprimoH_Stagionale: " & ZR.outFABB_IDEALE_H.Qprimo_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Ql_e_Stagionale come somma ramificazioni: " & Ql_e_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux_e_Stagionale come somma ramificazioni: " & Qaux_e_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("eta tot e: " & ZR.outETA_H_2013.eta_tot_e)
            If AbilitaTXT Then swrScrivi.WriteLine("")

            ' The regulation output is the ideal need plus the emission losses. Example: Qprimo
            ' 1000, Ql_e 50 and Ql_rg 30 give 1050/1080 ≈ 0.972.
            Dim Qrg_out_Stagionale As Double = ZR.outFABB_IDEALE_H.Qprimo_Stagionale + Ql_e_Stagionale
            ZR.outETA_H_2013.eta_tot_rg = (Qrg_out_Stagionale) / (Qrg_out_Stagionale + Ql_rg_Stagionale)
            If Not Strumenti.Programma.isNumero(ZR.outETA_H_2013.eta_tot_rg) Then ZR.outETA_H_2013.eta_tot_rg = 1
            If AbilitaTXT Then swrScrivi.WriteLine("Qrg_out_Stagionale: " & Qrg_out_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Ql_rg_Stagionale come somma ramificazioni: " & Ql_rg_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("eta tot rg: " & ZR.outETA_H_2013.eta_tot_rg)
            If AbilitaTXT Then swrScrivi.WriteLine("")
        Next
        If AbilitaTXT Then swrScrivi.Close()
    End Sub

#End Region

#Region "SISTEMI IMPIANTISTICI - distribuzione e accumulo"

    ''' <summary>
    ''' Cooling plant systems follow the hot-water pattern. Eta_g_d takes outFABB.Qhr_Stagionale
    ''' over out_Qd_in plus out_Qaux_d weighted by fp_EnEl_Off; for example, 800 / (900 + 20*2) ≈
    ''' 0.851. Eta_g_s is out_Qd_in over the storage input, and rejected ratios again become 1.
    ''' </summary>
    Private Sub Epix5_C_SI_RendimentiSottosistemi_DistribuzioneAccumulo()
        On Error Resume Next
        Dim sNomeApp As String
        If AbilitaTXT Then
            sNomeApp = CreaNomeTxt_2013("C_SI_RendimentiSottosistemi_DistribuzioneAccumulo", False)
            swrScrivi = New StreamWriter(sNomeApp & ".txt", False)
        End If

        For Each SI As cl_SistemaImpiantistico_C In SistemiImpiantistici_C
            If AbilitaTXT Then swrScrivi.WriteLine("Sistema impiantistico: " & SI.Nome)

            SI.outETA.Eta_g_d = SI.outFABB.Qhr_Stagionale / (SI.out_Qd_in_Stagionale + SI.out_Qaux_d_Stagionale * progettoCorrente.fp_EnEl_Off)
            If Not Strumenti.Programma.isNumero(SI.outETA.Eta_g_d) Then SI.outETA.Eta_g_d = 1

            SI.outETA.Eta_g_s = SI.out_Qd_in_Stagionale / SI.outACC.Qs_in_Stagionale
            If Not Strumenti.Programma.isNumero(SI.outETA.Eta_g_s) Then SI.outETA.Eta_g_s = 1
            If AbilitaTXT Then swrScrivi.WriteLine("Eta_g_d: " & SI.outETA.Eta_g_d)
            If AbilitaTXT Then swrScrivi.WriteLine("Eta_g_s: " & SI.outETA.Eta_g_s)
            If AbilitaTXT Then swrScrivi.WriteLine("")
        Next
        If AbilitaTXT Then swrScrivi.Close()
    End Sub

#End Region

#End Region

End Class
