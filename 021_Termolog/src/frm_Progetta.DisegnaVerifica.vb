' Converts one row of the materials grid into a Materiale object and paints a panel summarising
' the compliance checks for the current structure. The painting routine stacks up to five 50-pixel
' bands, each with a red or green icon, a text block and a separator line: a superbonus/ecobonus
' transmittance check, a transmittance limit check, a surface condensation check, an interstitial
' condensation check and a surface mass / periodic transmittance check. A counter named traslatore
' shifts later bands upward when earlier ones are skipped, so the shown bands stay contiguous.
' Results are read from p_Struttura and p_VerificaDiGlaser, which must already be computed before
' painting.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ClGlobal.Costanti
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Computi

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Reads the cells of row riga in foglio, plus the same row of foglioCAM, into a new Materiale;
    ''' blank optional cells leave the defaults of a fresh Materiale unless a line explicitly sets
    ''' zero.
    ''' </summary>
    Private Function Struttura_FromRigaToMateriale(ByVal riga As Integer) As Materiale

        ' With On Error Resume Next, a cell whose value cannot be converted skips only that
        ' assignment, and the partially filled object is still returned.
        On Error Resume Next
        ' Assigning to the function name sets the return value; every later line fills this same
        ' instance.
        Struttura_FromRigaToMateriale = New Materiale

        Struttura_FromRigaToMateriale.Id = foglio(riga, C_ID).CellValue
        ' The displayed text is tested rather than the value, so a blank or non-numeric thickness
        ' cell leaves Spessore at its default instead of raising.
        If IsNumeric(foglio(riga, C_SPESSORE).Text) Then Struttura_FromRigaToMateriale.Spessore = foglio(riga, C_SPESSORE).CellValue
        ' A DBNull coefficient becomes 0.
        Struttura_FromRigaToMateriale.DeltaA = IIf(foglio(riga, C_COEFF_DILATAZIONE).CellValue Is System.DBNull.Value, 0, foglio(riga, C_COEFF_DILATAZIONE).CellValue)
        Struttura_FromRigaToMateriale.Lambda = foglio(riga, C_LAMBDA).CellValue
        Struttura_FromRigaToMateriale.Nome = foglio(riga, C_NOME).Text
        Struttura_FromRigaToMateriale.Tipo = foglio(riga, C_TIPO).CellValue

        If IsNumeric(foglio(riga, C_RIGIDITà_DINAMICA).Text) Then Struttura_FromRigaToMateriale.RigiditàDinamica = foglio(riga, C_RIGIDITà_DINAMICA).CellValue
        ' Fill, colour and symbol cells are copied only when their text is non-empty; a non-empty
        ' symbol cell holding DBNull still becomes 0.
        If foglio(riga, C_TIPO_FILL).Text <> "" Then Struttura_FromRigaToMateriale.TipoFill = foglio(riga, C_TIPO_FILL).CellValue
        If foglio(riga, C_COLORE_FILL).Text <> "" Then Struttura_FromRigaToMateriale.ColoreFill = foglio(riga, C_COLORE_FILL).CellValue
        If foglio(riga, C_COLORE).Text <> "" Then Struttura_FromRigaToMateriale.ColoreLinea = foglio(riga, C_COLORE).CellValue
        If foglio(riga, C_SIMBOLO).Text <> "" Then Struttura_FromRigaToMateriale.Simbolo = IIf(foglio(riga, C_SIMBOLO).CellValue Is System.DBNull.Value, 0, foglio(riga, C_SIMBOLO).CellValue)
        ' Ro has three outcomes: a blank cell leaves the default, a numeric value is copied, and
        ' any other non-empty content gives 0.
        If foglio(riga, C_RO).Text <> "" Then
            If IsNumeric(foglio(riga, C_RO).CellValue) Then
                Struttura_FromRigaToMateriale.Ro = foglio(riga, C_RO).CellValue
            Else
                Struttura_FromRigaToMateriale.Ro = 0
            End If
        End If

        If IsNumeric(foglio(riga, C_EPSILON_E).Text) Then Struttura_FromRigaToMateriale.EpsilonEsterno = foglio(riga, C_EPSILON_E).CellValue
        If IsNumeric(foglio(riga, C_EPSILON).Text) Then Struttura_FromRigaToMateriale.EpsilonInterno = foglio(riga, C_EPSILON).CellValue
        ' Capacita is forced to 0 both for a blank cell and for a DBNull value.
        If foglio(riga, C_CAPACITA).Text <> "" Then Struttura_FromRigaToMateriale.Capacita = IIf(foglio(riga, C_CAPACITA).CellValue Is System.DBNull.Value, 0, foglio(riga, C_CAPACITA).CellValue) Else Struttura_FromRigaToMateriale.Capacita = 0
        ' The CAM flag comes from the separate foglioCAM grid at the same row index, so both grids
        ' must keep their rows aligned; only a value of exactly 1 gives True.
        If foglioCAM(riga, CAM_DISPONIBILITà_DELLE_INFORMAZIONI_METERIA_DI_EMISSIONE).Text <> "" Then Struttura_FromRigaToMateriale.siDisCAM = (foglioCAM(riga, CAM_DISPONIBILITà_DELLE_INFORMAZIONI_METERIA_DI_EMISSIONE).CellValue = 1) Else Struttura_FromRigaToMateriale.siDisCAM = False
        ' These flags become True only for a value of 1; any other non-empty value gives False and
        ' a blank cell leaves the default.
        If foglio(riga, C_RICICLATO).Text <> "" Then Struttura_FromRigaToMateriale.Riciclato = (foglio(riga, C_RICICLATO).CellValue = 1)
        If foglio(riga, C_RICICLABILE).Text <> "" Then Struttura_FromRigaToMateriale.Riciclabile = (foglio(riga, C_RICICLABILE).CellValue = 1)
        If foglio(riga, C_RINNOVABILE).Text <> "" Then Struttura_FromRigaToMateriale.Rinnovabile = (foglio(riga, C_RINNOVABILE).CellValue = 1)
        If foglio(riga, C_RIVESTIMENTO).Text <> "" Then Struttura_FromRigaToMateriale.Rivestimento = (foglio(riga, C_RIVESTIMENTO).CellValue = 1)
        ' Distance bands map as "<150" to 1, "150-250" to 2 and "250-300" to 3, and a blank cell
        ' maps to 0; any other non-empty text leaves DistanzaProduzione at its default.
        If foglio(riga, C_DISTANZA_MASSA_PRODUZIONE).Text <> "" Then
            Select Case foglio(riga, C_DISTANZA_MASSA_PRODUZIONE).Text
                Case "<150" : Struttura_FromRigaToMateriale.DistanzaProduzione = 1
                Case "150-250" : Struttura_FromRigaToMateriale.DistanzaProduzione = 2
                Case "250-300" : Struttura_FromRigaToMateriale.DistanzaProduzione = 3
            End Select
        Else
            Struttura_FromRigaToMateriale.DistanzaProduzione = 0
        End If

    End Function

    ''' <summary>
    ''' Paints the verification panel onto canvas; any failing statement is skipped because of On
    ''' Error Resume Next.
    ''' </summary>
    Private Sub Struttura_DisegnaVerifica(ByVal canvas As Graphics)

        On Error Resume Next
        Dim hSpazioTraScritte As Single
        Dim testo As String
        Dim formatta As New StringFormat
        formatta.Alignment = StringAlignment.Near
        formatta.LineAlignment = StringAlignment.Center
        Dim Font As Font = Programma.fontNuovoPiccolo
        Dim Brush As SolidBrush = Nothing
        Dim DistanzaDallaSinistraPerLeIcone As Single = 6

        Dim y2 As Single
        Dim sostanzaFuoriLegge As Boolean

        Dim massimo As Single
        Dim puntoDiMassimo As Single

        Dim massaLimite As Single

        ' When this is True, every band condition below fails, so the canvas stays white even
        ' though the condensation scan still runs.
        Dim NoI_Vetro As Boolean = Struttura_isVetro(True)
        ' Clearing first means each early exit below leaves a blank white panel rather than stale
        ' results.
        canvas.Clear(Color.White)

        ' Structures facing the ground get no checks at all.
        If VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = E_VERSO.TERRENO Then
            Exit Sub
        End If

        ' On the general archive, a year and a climate zone are both required; p_IndiceZonaComune
        ' = -1 means no zone is selected.
        If LavoroSuArchivioGenerale Then
            If cmbAnno.Text = "" Then
                Return
            End If
            If p_IndiceZonaComune = -1 Then
                Return
            End If
        End If
        ' A zero or negative total thickness leaves the panel empty.
        If p_spessore <= 0 Then
            Exit Sub
        End If

        Struttura_AggiornaToolTipVerificaU()

        ' This limit is computed once and used only by the transmittance band.
        Dim trasmittanzaLim As Double = Calcolo_CalcolaULimiteRispettoAllaForm()
        ' h(k) is the vertical centre of band slot k, spaced one band height plus 2 px apart: 35,
        ' 87, 139, 191, 243.
        Dim h(4) As Single
        Dim Altezza1Rettangolo As Single = 50
        h(0) = 10 + Altezza1Rettangolo / 2
        h(1) = h(0) + Altezza1Rettangolo + 2
        h(2) = h(1) + Altezza1Rettangolo + 2
        h(3) = h(2) + Altezza1Rettangolo + 2
        h(4) = h(3) + Altezza1Rettangolo + 2

        ' Each slot rectangle starts at x = 30 with top h(k) - 25 (10, 62, 114, 166, 218), is 50
        ' px high and is as wide as the visible area minus 50.
        Dim rettangoli(4) As Rectangle
        rettangoli(0) = New Rectangle(Altezza1Rettangolo - 20, h(0) - Altezza1Rettangolo / 2, canvas.VisibleClipBounds.Width - Altezza1Rettangolo, Altezza1Rettangolo)
        rettangoli(1) = New Rectangle(Altezza1Rettangolo - 20, h(1) - Altezza1Rettangolo / 2, canvas.VisibleClipBounds.Width - Altezza1Rettangolo, Altezza1Rettangolo)
        rettangoli(2) = New Rectangle(Altezza1Rettangolo - 20, h(2) - Altezza1Rettangolo / 2, canvas.VisibleClipBounds.Width - Altezza1Rettangolo, Altezza1Rettangolo)
        rettangoli(3) = New Rectangle(Altezza1Rettangolo - 20, h(3) - Altezza1Rettangolo / 2, canvas.VisibleClipBounds.Width - Altezza1Rettangolo, Altezza1Rettangolo)
        rettangoli(4) = New Rectangle(Altezza1Rettangolo - 20, h(4) - Altezza1Rettangolo / 2, canvas.VisibleClipBounds.Width - Altezza1Rettangolo, Altezza1Rettangolo)

        ' The horizontal WhiteSmoke-to-Silver gradient spans the visible area and is used only for
        ' the separator lines.
        Dim lineaStyle As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(canvas.VisibleClipBounds,
                                                                                         Color.WhiteSmoke, Color.Silver,
                                                                                         Drawing2D.LinearGradientMode.Horizontal)
        Dim LinePen As New Pen(lineaStyle)
        ' traslatore is subtracted from each band's nominal slot. It starts at 1, so without the
        ' superbonus band the transmittance band lands in slot 0. With superbonus enabled it
        ' becomes 0, and every skipped band adds 1. Example: superbonus off and transmittance
        ' unchecked gives 2, so the surface condensation band uses slot 2 - 2 = 0.
        Dim traslatore As Byte = 1
        If Not NoI_Vetro AndAlso ClGlobal.prog IsNot Nothing AndAlso ClGlobal.prog.SuperBonus Then

            traslatore = 0

            Dim Trasmittanzasuperbonus As Double

            Trasmittanzasuperbonus = Calcolo_CalcolaULimiteRispettoAllaFormSB()

            ' The demo build shows fixed text with a green icon and performs no comparison.
            If Programma.VersioneDEMO Then
                testo = My.Resources.Trasmittanza_Demo
                canvas.DrawImage(My.Resources.verde, New Rectangle(DistanzaDallaSinistraPerLeIcone, y2, 16, 16))
                hSpazioTraScritte = 48
                y2 = 12
                Brush = New SolidBrush(Color.Black)
                canvas.DrawString(testo, Font, Brush, rettangoli(0), formatta)
            Else
                ' The label names the climate zone derived from the selected zone index.
                Dim orig As String = "(" & My.Resources.requisiti_ecobonus__Zona & Archivi.Elementi.Comune.DaIndexAZona(p_IndiceZonaComune) & ")"
                ' Only U strictly above the limit fails; equality is drawn as passing in black
                ' with a green icon.
                If p_Struttura.U > Trasmittanzasuperbonus Then
                    testo = My.Resources.trasmittanza_oltre_i_limiti_di_legge & vbCrLf
                    testo &= Format(p_Struttura.U, Formattazione.FormatU) & " > " & Format(Trasmittanzasuperbonus, Formattazione.FormatU) & " W/m²K"
                    testo &= vbCrLf & orig
                    Brush = New SolidBrush(Color.Red)
                    canvas.DrawImage(My.Resources.rosso, New Rectangle(DistanzaDallaSinistraPerLeIcone, h(0) - 16, 16, 16))
                Else
                    testo = My.Resources.Trasmittanza_superbonus_OK & vbCrLf
                    testo &= Format(p_Struttura.U, Formattazione.FormatU) & " <= " & Format(Trasmittanzasuperbonus, Formattazione.FormatU) & " W/m²K"
                    testo &= vbCrLf & orig
                    Brush = New SolidBrush(Color.Black)
                    canvas.DrawImage(My.Resources.verde, New Rectangle(DistanzaDallaSinistraPerLeIcone, h(0) - 16, 16, 16))
                End If
                hSpazioTraScritte = 48
                y2 = 12

                canvas.DrawString(testo, Font, Brush, rettangoli(0), formatta)
                y2 += 10
            End If

            ' For a structure of type "Vetro" only this first band is drawn.
            If cmbTipo.Text = "Vetro" Then
                Return
            End If

            y2 -= 5
            ' The separator sits 2 px above the band's bottom edge; for slot 0 that is y = 35 + 25
            ' - 2 = 58, from x = 30 to the width minus 10.
            canvas.DrawLine(LinePen, 30, h(0) + Altezza1Rettangolo / 2 - 2, CSng(canvas.VisibleClipBounds.Width - 10), h(0) + Altezza1Rettangolo / 2 - 2)
        Else
            y2 -= 40
        End If
        ' Transmittance band, shown only when its checkbox is ticked; it goes to slot 0 or 1
        ' depending on whether the superbonus band was drawn.
        If Not NoI_Vetro AndAlso chkTrasmittanza.Checked Then
            If Programma.VersioneDEMO Then
                testo = My.Resources.Trasmittanza_Demo
                canvas.DrawImage(My.Resources.verde, New Rectangle(DistanzaDallaSinistraPerLeIcone, y2, 16, 16))
                hSpazioTraScritte = 48
                y2 = 12
                Brush = New SolidBrush(Color.Black)
                canvas.DrawString(testo, Font, Brush, rettangoli(1 - traslatore), formatta)
            Else
                ' The label combines the climate zone with the year chosen in cmbAnno.
                Dim Orig As String = "(" & My.Resources.Legge_10__Zona & Archivi.Elementi.Comune.DaIndexAZona(p_IndiceZonaComune) & ", " & Me.cmbAnno.Text & ")"

                ' As for superbonus, only a U strictly above the limit is drawn in red.
                If p_Struttura.U > trasmittanzaLim Then
                    testo = My.Resources.trasmittanza_oltre_i_limiti_di_legge & vbCrLf
                    testo &= Format(p_Struttura.U, Formattazione.FormatU) & " > " & Format(trasmittanzaLim, Formattazione.FormatU) & " W/m²K"
                    testo &= vbCrLf & Orig
                    Brush = New SolidBrush(Color.Red)
                    canvas.DrawImage(My.Resources.rosso, New Rectangle(DistanzaDallaSinistraPerLeIcone, h(1 - traslatore) - 16, 16, 16))
                Else
                    testo = My.Resources.Trasmittanza_OK & vbCrLf
                    testo &= Format(p_Struttura.U, Formattazione.FormatU) & " <= " & Format(trasmittanzaLim, Formattazione.FormatU) & " W/m²K"
                    testo &= vbCrLf & Orig
                    Brush = New SolidBrush(Color.Black)
                    canvas.DrawImage(My.Resources.verde, New Rectangle(DistanzaDallaSinistraPerLeIcone, h(1 - traslatore) - 16, 16, 16))
                End If
                hSpazioTraScritte = 48
                y2 = 12

                canvas.DrawString(testo, Font, Brush, rettangoli(1 - traslatore), formatta)
                y2 += 10
            End If


            ' Glass-type structures stop after this band, so no condensation or mass results are
            ' drawn for them.
            If cmbTipo.Text = "Vetro" Then
                Return
            End If

            y2 -= 5
            canvas.DrawLine(LinePen, 30, h(1 - traslatore) + Altezza1Rettangolo / 2 - 2, CSng(canvas.VisibleClipBounds.Width - 10), h(1 - traslatore) + Altezza1Rettangolo / 2 - 2)

        Else

            y2 -= 40
            ' Skipping this band moves every later band up by one slot.
            traslatore += 1

        End If

        ' Surface condensation band; it shares chkIgro with the interstitial band, so both are
        ' shown or skipped together.
        If Not NoI_Vetro AndAlso chkIgro.Checked Then
            If Programma.VersioneDEMO Then
                testo = My.Resources.Condensa_superficiale_Demo
                Brush = New SolidBrush(Color.Black)
                canvas.DrawImage(My.Resources.verde, New Rectangle(DistanzaDallaSinistraPerLeIcone, y2 + 50, 16, 16))
                hSpazioTraScritte = 48
                y2 += 50
                canvas.DrawString(testo, Font, Brush, rettangoli(2 - traslatore), formatta)
            Else

                ' The comparison is drawn only when both factors are positive; otherwise the slot
                ' keeps no text, but the separator below is still drawn.
                If p_Struttura.FrsiMin > 0 And p_VerificaDiGlaser.frsiMax > 0 Then
                    ' The check fails when the structure's minimum factor is below the maximum
                    ' required by the Glaser check; the most critical month is shown next to the
                    ' numbers.
                    If p_Struttura.FrsiMin < p_VerificaDiGlaser.frsiMax Then
                        testo = My.Resources.Condensa_superficiale0 & vbCrLf
                        testo &= Format(p_VerificaDiGlaser.frsiMax, "0.000") & " > " & Format(p_Struttura.FrsiMin, "0.000") & " (" & p_VerificaDiGlaser.MesePiùCritico & ")"
                        Brush = New SolidBrush(Color.Red)
                        canvas.DrawImage(My.Resources.rosso, New Rectangle(DistanzaDallaSinistraPerLeIcone, h(2 - traslatore) - 16, 16, 16))
                    Else
                        testo = My.Resources.Condensa_superficiale_assente & vbCrLf & "Frsi max < Frsi " & vbCrLf
                        testo &= Format(p_VerificaDiGlaser.frsiMax, "0.000") & " < " & Format(p_Struttura.FrsiMin, "0.000") & " (" & p_VerificaDiGlaser.MesePiùCritico & ")"
                        Brush = New SolidBrush(Color.Black)
                        canvas.DrawImage(My.Resources.verde, New Rectangle(DistanzaDallaSinistraPerLeIcone, h(2 - traslatore) - 16, 16, 16))
                    End If
                    hSpazioTraScritte = 48
                    y2 += 50
                    canvas.DrawString(testo, Font, Brush, rettangoli(2 - traslatore), formatta)
                End If

            End If
            canvas.DrawLine(LinePen, 30, h(2 - traslatore) + Altezza1Rettangolo / 2 - 2, CSng(canvas.VisibleClipBounds.Width - 10), h(2 - traslatore) + Altezza1Rettangolo / 2 - 2)

        Else
            ' A skipped surface band adds 1 here, and a second 1 is added at the interstitial
            ' band, which shares the same checkbox.
            traslatore += 1
        End If
        ' CondensaAccumulata is indexed by (month - 1, layer); testo defaults to the "absent"
        ' message, which survives when no condensate is found.
        Dim TrovaMasse = p_VerificaDiGlaser.TestCondensazione.CondensaAccumulata
        testo = My.Resources.Condensa_assente
        ' The regional flag passed to the acceptability test stays False when there is no current
        ' project.
        Dim isLombardia As Boolean
        If progettoCorrente IsNot Nothing Then
            isLombardia = progettoCorrente.IsLombardia
        End If
        ' Scans all 12 months and every layer; the first mass judged unacceptable writes the
        ' failure text and jumps straight to fineLegge, ending both loops.
        For mese = 1 To 12

            For i = 0 To p_Struttura.Materiali.Count - 1

                Dim ro As Single = 0
                ro = p_Struttura.Materiali(i).Ro
                Dim Spessore As Single = 0
                Dim lambda As Single = 0
                lambda = p_Struttura.Materiali(i).Lambda
                Spessore = p_Struttura.Materiali(i).Spessore
                ' Without condensation results, the inner loop ends at once for every month and
                ' the default text remains.
                If TrovaMasse Is Nothing Then Exit For
                Dim massa As Single = 0
                massa = TrovaMasse(mese - 1, i)

                ' The failure message prints massaLimite as it stands after this call.
                If Not CondensaAccettabile(massa, massaLimite,
                                   ro, lambda,
                                   p_Struttura.Materiali(i).Tipo,
                                   Spessore, True, isLombardia) Then

                    ' Interface labels use letters from Chr(64 + n); for layer index i = 2 this
                    ' gives Chr(65) & "-" & Chr(66), that is "A-B".
                    Dim interfacciaStr As String = Chr(64 + i - 1) & "-" & Chr(64 + i)
                    testo = My.Resources.Interfaccia & interfacciaStr & vbCrLf
                    testo &= My.Resources.Condensa_eccessiva & vbCrLf
                    testo &= Format(massa, "N4") & " > " & Format(massaLimite, "N4") & " kg/m²"

                    sostanzaFuoriLegge = True
                    GoTo fineLegge
                End If


                ' Tracks the largest non-zero mass; puntoDiMassimo is compared before massimo is
                ' raised, so with masses 0.002 at layer 1 and 0.005 at layer 3, the point ends at
                ' 3.
                If massa <> 0 Then
                    If massimo < massa Then puntoDiMassimo = i
                    massimo = Math.Max(massa, massimo)
                    sostanzaFuoriLegge = False
                End If
            Next i
        Next mese
        ' When no layer fails, the largest accumulation is reported unless it rounds to zero at
        ' four decimals; for example 0.00004 formats as 0.0000 and the "absent" text is kept.
        If Not sostanzaFuoriLegge And massimo > 0 Then
            If CSng(Format(massimo, "N4")) <> 0 Then
                Dim interfacciaStr As String = Chr(64 + puntoDiMassimo - 1) & "-" & Chr(64 + puntoDiMassimo)
                testo = My.Resources.Interfaccia & interfacciaStr & vbCrLf
                testo &= My.Resources.Formazione_di_condensa & vbCrLf
                testo &= Format(massimo, "N4") & " kg/m²"
            End If
        End If
' Reached both through the jump on failure and by normal flow after the scan, with testo already
' chosen.
fineLegge:
        If Not NoI_Vetro AndAlso chkIgro.Checked Then
            If Programma.VersioneDEMO Then
                testo = My.Resources.Condensa_interst_Demo
                Brush = New SolidBrush(Color.Black)
                canvas.DrawImage(My.Resources.verde, New Rectangle(DistanzaDallaSinistraPerLeIcone, h(3 - traslatore) - 16, 16, 16))
                hSpazioTraScritte = 48
                y2 += 60
                canvas.DrawString(testo, Font, Brush, rettangoli(3 - traslatore), formatta)
            Else

                ' The colour depends only on whether the scan found an unacceptable mass; a
                ' reported non-zero accumulation still shows green.
                If sostanzaFuoriLegge Then
                    Brush = New SolidBrush(Color.Red)
                    canvas.DrawImage(My.Resources.rosso, New Rectangle(DistanzaDallaSinistraPerLeIcone, h(3 - traslatore) - 16, 16, 16))
                Else
                    Brush = New SolidBrush(Color.Black)
                    canvas.DrawImage(My.Resources.verde, New Rectangle(DistanzaDallaSinistraPerLeIcone, h(3 - traslatore) - 16, 16, 16))
                End If
                hSpazioTraScritte = 48
                y2 += 60
                canvas.DrawString(testo, Font, Brush, rettangoli(3 - traslatore), formatta)
            End If
            canvas.DrawLine(LinePen, 30, h(3 - traslatore) + Altezza1Rettangolo / 2 - 2, CSng(canvas.VisibleClipBounds.Width - 10), h(3 - traslatore) + Altezza1Rettangolo / 2 - 2)
        Else
            traslatore += 1
        End If
        ' Surface mass and periodic transmittance band, placed in slot 4 - traslatore.
        If Not NoI_Vetro AndAlso chkSfasa.Checked Then
            If Programma.VersioneDEMO Then
                testo = My.Resources.Massa_frontale_Demo
                canvas.DrawImage(My.Resources.verde, DistanzaDallaSinistraPerLeIcone, h(4 - traslatore) - 16)
                hSpazioTraScritte = 48
                y2 += 60
                Brush = New SolidBrush(Color.Black)
                canvas.DrawString(testo, Font, Brush, rettangoli(4 - traslatore), formatta)
            Else

                ' MassaTotale(False) is compared three ways with the limit just to choose the
                ' symbol in the text; pass or fail is decided further down.
                If p_Struttura.MassaTotale(False) = md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale Then
                    testo = My.Resources.Massa_frontale & vbCrLf & Format(p_Struttura.MassaTotale(False), "#,##0") & " = " & md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale.ToString & " kg/m²"
                Else
                    If p_Struttura.MassaTotale(False) < md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale Then
                        testo = My.Resources.Massa_frontale & vbCrLf & Format(p_Struttura.MassaTotale(False), "#,##0") & " < " & md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale.ToString & " kg/m²"
                    Else
                        testo = My.Resources.Massa_frontale & vbCrLf & Format(p_Struttura.MassaTotale(False), "#,##0") & " > " & md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale.ToString & " kg/m²"
                    End If
                End If

                ' Horizontal or inclined placement selects the roof limit for YIE; every other
                ' placement uses the limit for other structures.
                Dim orizzontale_Inclinata = (cmbDisposizione.Text.ToLower = "orizzontale") Or (cmbDisposizione.Text.ToLower = "inclinata")

                ' Limitey12 stays 0 when YIE is NaN, which also makes the YIE test below fail.
                Dim Limitey12 As Double = 0

                If Not Double.IsNaN(p_Y12_Modulo) Then
                    testo &= vbCrLf & My.Resources.Trasmittanza_termica_periodica
                    testo &= vbCrLf & "YIE = " & Format(p_Y12_Modulo, "N2") & " W/m²K"
                    ' On the general archive the limit is chosen but not written into the text;
                    ' otherwise the comparison with the limit is appended.
                    If LavoroSuArchivioGenerale Then
                        If orizzontale_Inclinata Then
                            Limitey12 = ElencoStrutturePerVerifica.Ylimite_Copertura_Legge90
                        Else
                            Limitey12 = ElencoStrutturePerVerifica.Ylimite_AltreStrutture_Legge90
                        End If
                    Else
                        If orizzontale_Inclinata Then
                            Limitey12 = ElencoStrutturePerVerifica.Ylimite_Copertura_Legge90
                        Else
                            Limitey12 = ElencoStrutturePerVerifica.Ylimite_AltreStrutture_Legge90
                        End If
                        If p_Y12_Modulo <= Limitey12 Then
                            testo &= " <= " & Limitey12
                        Else
                            testo &= " > " & Limitey12
                        End If
                    End If

                End If

                ' The band passes if either the mass reaches the limit or YIE is below its limit.
                ' With YIE NaN, Limitey12 is 0 and NaN < 0 is False, so only the mass can make it
                ' pass.
                If p_Struttura.MassaTotale(False) >= md_VerificheDiLegge.LIMITE_Legge90_Massa_Superficiale Or p_Y12_Modulo < Limitey12 Then
                    canvas.DrawImage(My.Resources.verde, New Rectangle(DistanzaDallaSinistraPerLeIcone, h(4 - traslatore) - 16, 16, 16))
                    Brush = New SolidBrush(Color.Black)
                Else
                    canvas.DrawImage(My.Resources.rosso, New Rectangle(DistanzaDallaSinistraPerLeIcone, h(4 - traslatore) - 16, 16, 16))
                    Brush = New SolidBrush(Color.Red)
                End If
                hSpazioTraScritte = 48
                y2 += 50
                canvas.DrawString(testo, Font, Brush, rettangoli(4 - traslatore), formatta)
            End If
        End If
    End Sub


End Class
