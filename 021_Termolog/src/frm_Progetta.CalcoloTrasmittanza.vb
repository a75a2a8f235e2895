' Partial form code that computes a layered building element's thermal transmittance from a grid
' of layers, highlights input boxes by colour and copies the form's inputs into the structure
' objects. Calcolo_Calcola runs the transmittance, condensation-check and phase-shift steps in
' turn, then optionally redraws. Calcolo_Trasmittanza reads the rows of foglio, rewrites air-gap
' conductivities, sums thickness, resistance and areal mass into p_spessore, p_r and p_ro, and
' labels rows A, B, C. It then calls LeggiInterfaccia, which rebuilds p_Struttura.Materiali from
' the grid. Every routine except DirezioneFlusso uses On Error Resume Next, so a failing statement
' is skipped and the rest still runs.
Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

    Private Sub InitHighlighter()
        On Error Resume Next

        ColorTrasparente = Color.FromKnownColor(KnownColor.Transparent)


        ColorBlu = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer))

        ' Each of the four highlighters is attached to PanelMotoreOrario with focus highlighting
        ' switched off, and colours its own group of text boxes.
        HighlighterBlu = New DevComponents.DotNetBar.Validator.Highlighter
        HighlighterBlu.ContainerControl = PanelMotoreOrario
        HighlighterBlu.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        HighlighterBlu.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None
        ' All three custom colour slots hold the same colour, so the Custom setting shows this
        ' blue whichever slot the highlighter picks.
        HighlighterBlu.CustomHighlightColors = New Color() {ColorBlu, ColorBlu, ColorBlu}
        HighlighterBlu.SetHighlightColor(txthre, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterBlu.SetHighlightColor(txthce, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)

        '0xFFCD3769
        ColorViola = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(105, Byte), Integer))

        HighlighterViola = New DevComponents.DotNetBar.Validator.Highlighter
        HighlighterViola.ContainerControl = PanelMotoreOrario
        HighlighterViola.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        HighlighterViola.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None
        HighlighterViola.CustomHighlightColors = New Color() {ColorViola, ColorViola, ColorViola}
        HighlighterViola.SetHighlightColor(txthri, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterViola.SetHighlightColor(txthci, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)

        ColorArancio = Color.FromArgb(255, 153, 1)

        ' Orange group: the four txtHeli boxes.
        HighlighterArancio = New DevComponents.DotNetBar.Validator.Highlighter
        HighlighterArancio.ContainerControl = PanelMotoreOrario
        HighlighterArancio.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        HighlighterArancio.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None
        HighlighterArancio.CustomHighlightColors = New Color() {ColorArancio, ColorArancio, ColorArancio}
        HighlighterArancio.SetHighlightColor(txtHeli4, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterArancio.SetHighlightColor(txtHeli3, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterArancio.SetHighlightColor(txtHeli2, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterArancio.SetHighlightColor(txtHeli1, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)

        ColorVerde = Color.FromArgb(0, 153, 0)

        ' Green group: the five txtKEli boxes.
        HighlighterVerde = New DevComponents.DotNetBar.Validator.Highlighter
        HighlighterVerde.ContainerControl = PanelMotoreOrario
        HighlighterVerde.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        HighlighterVerde.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None
        HighlighterVerde.CustomHighlightColors = New Color() {ColorVerde, ColorVerde, ColorVerde}
        HighlighterVerde.SetHighlightColor(txtKEli5, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(txtKEli4, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(txtKEli3, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(txtKEli2, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(txtKEli1, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)


    End Sub

    Private Sub SistemaPanelDatiGenerali()
        On Error Resume Next
        If ExpandablePanelDatiGenerali.Expanded Then
            ' The panel is sized to the inner panel's top plus a fixed 60 in fast mode, or plus
            ' its height and a 10-pixel margin otherwise; for example, top 30 and height 200 give
            ' 240, or 90 in fast mode. A collapsed panel is left as it is.
            ExpandablePanelDatiGenerali.Height = PanelDatiGenerali.Top + IIf(ModalitàVeloce, 60, PanelDatiGenerali.Height + 10)
        End If

    End Sub

    Private Sub Calcolo_AggiornaIndiceZonaComune()
        On Error Resume Next
        Dim C As New Archivi.Elementi.Comune()
        ' The municipality is looked up by the combo's text, and its climate-zone index is stored
        ' for later steps.
        C.RetrieveFromDb(cmbComune.Text, nomeDb, Nothing)
        p_IndiceZonaComune = C.ZonaClimatica_INDICE
        C = Nothing
    End Sub

    Private Sub Controllo_Comune_Limiti()
        On Error Resume Next
        ' The check runs only when all three flags allow it.
        If Not ControllareComuneELimiti Then Exit Sub
        If LavoroSuArchivioGenerale = False Then Exit Sub
        If chkTrasmittanza.Checked = False Then Exit Sub

        Dim ComuneLimiti As List(Of String) = Archivi.LimitiENormative.NomeLimitiDefaultRispettoComune(Strumenti.Programma.Nome_db, cmbComune.Text)


        If ComuneLimiti Is Nothing Then Exit Sub
        If ComuneLimiti.Count <= 0 Then Exit Sub


        ' A limit already valid for this municipality is kept; otherwise the municipality's first
        ' default replaces it.
        If ComuneLimiti.Contains(cmbLimiti.Text) Then Exit Sub


        cmbLimiti.Text = ComuneLimiti(0)

    End Sub

    Private Function IsSolaio() As Boolean
        On Error Resume Next


        ' Only the four listed types count as non-floor; any other text, including an empty combo,
        ' is treated as a floor.
        Select Case cmbTipo.Text
            Case "Parete"
                Return False
            Case "Porta"
                Return False
            Case "Cassonetto"
                Return False
            Case "Vetro"
                Return False
            Case Else : Return True
        End Select

    End Function

    Private Function DirezioneFlusso() As Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO

        ' Index 0 gives horizontal flow, or upward flow for a roof; 1 gives downward, 2 upward,
        ' and any other index, including -1 with nothing selected, gives downward.
        Select Case cmbDisposizione.SelectedIndex
            Case 0
                If cmbTipo.Text = "Copertura" Then Return Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.ASCENDENTE Else Return Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.ORIZZONTALE
            Case 1
                Return Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.DISCENDENTE
            Case 2
                Return Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.ASCENDENTE
            Case Else
                Return Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.DISCENDENTE
        End Select

    End Function

    Private Sub Calcolo_Calcola(Optional ByVal SkipDisegno As Boolean = False)
        On Error Resume Next

        ' Either exit flag stops the whole chain before anything is recalculated.
        If pEsci Then Exit Sub
        If p_EsciCalcolo Then Exit Sub

        ' Calcolo_Trasmittanza refreshes p_k, p_r, p_ro and the layer rows before the condensation
        ' and phase-shift steps run.
        Calcolo_Trasmittanza()
        Calcolo_VerificaGlaser()
        Calcolo_Sfasamento()
        If Not SkipDisegno Then Struttura_DisegnaVerifica(PicTrasmittanza.CreateGraphics())

    End Sub

    Private Sub Calcolo_Trasmittanza()
        On Error Resume Next

        Dim LastRow As Integer = Struttura_dammiLastRow()
        ' With no layers, the labels are cleared and p_spessore, p_r and p_k keep their earlier
        ' values, because the reset below is never reached.
        If LastRow = 0 Then
            lblU.Text = "" : lblR.Text = "" : lblS.Text = ""
            Exit Sub
        End If


        Dim R As Integer = 1
        Dim C As New Archivi.Elementi.CalcoloUg


        Dim pAngolo As Double

        ' A non-numeric angle leaves pAngolo at 0 for the glazing calculation.
        If IsNumeric(txtAngolo.Text) Then pAngolo = txtAngolo.Text


        p_spessore = 0
        p_r = 0
        p_k = 0

        Dim FattoreAssorbimento As Double = 5.1

        Dim dirFlusso As Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO = DirezioneFlusso()


        For i As Integer = 1 To LastRow
            If IsNumeric(foglio(i, 9).Text) Then
                ' Rows coded 103 are air gaps, and their equivalent conductivity in column 8 is
                ' rebuilt from the gap thickness d in metres.
                If foglio(i, 9).CellValue = 103 Then
                    Dim d As Double = foglio(i, 2).CellValue / 1000
                    If d <= 0 Then Continue For

                    Dim Ri As Double

                    Select Case dirFlusso
                        Case Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.ASCENDENTE
                            ' Ri is a convective conductance, floored at 0.025/d; with upward flow
                            ' it is at least 1.95.
                            Ri = Math.Max(1.95, 0.025 / d)

                        Case Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.ORIZZONTALE

                            ' For d = 0.02, 0.12·d^-0.44 ≈ 0.671 while 0.025/d = 1.25, so Ri =
                            ' 1.25.
                            Ri = Math.Max(CDbl(0.12 * d ^ -0.44), 0.025 / d)

                        Case Archivi.Elementi.Opaca.E_DIREZIONE_FLUSSO.DISCENDENTE
                            Ri = Math.Max(1.25, 0.025 / d)

                    End Select


                    Dim E1 As Double = 0.9, E2 As Double = 0.9

                    ' With both emissivities at 0.9, Eq = 1/(1.111+1.111−1) ≈ 0.818, so Rr ≈
                    ' 4.173.
                    Dim Eq As Double = 1.0 / (1 / E1 + 1 / E2 - 1.0)

                    Dim Rr As Double = Eq * FattoreAssorbimento


                    ' Re is the gap resistance, 1/(Ri+Rr); for d = 0.02 with horizontal flow,
                    ' 1/5.423 ≈ 0.1844, and column 8 becomes 0.02/0.1844 ≈ "0.1085".
                    Dim Re As Double = 1.0 / (Ri + Rr)

                    If Re > 0 Then
                        foglio(i, 8).CellValue = Format(d / Re, "0.0000")
                    End If

                    ' The row is refreshed with the thickness back in millimetres after its new
                    ' conductivity has been written.
                    Struttura_AggiornaRiga(i, d * 1000, True)

                End If
            End If
        Next

        Dim HoFoderaEsterna As Boolean = False
        Dim isvetro As Boolean = Struttura_isVetro(True)
        Dim ro As Double
        For i As Integer = 1 To LastRow
            ' Total thickness in millimetres and total resistance are summed over every numeric
            ' row, surface-resistance rows included.
            If IsNumeric(foglio(i, 2).Text) Then p_spessore += foglio(i, 2).CellValue
            If IsNumeric(foglio(i, 24).Text) Then p_r += foglio(i, 24).CellValue

            Dim ConsideraSpessore As Boolean = True

            ' While HoFoderaEsterna is False, as it stays in this method, layers whose description
            ' mentions plaster are left out of the mass sum but still count toward thickness and
            ' resistance.
            If Not HoFoderaEsterna Then
                If InStr(foglio(i, 1).Text.ToLower, "intonaco") > 0 Then
                    ConsideraSpessore = False
                Else
                    If InStr(foglio(i, 1).Text.ToLower, "intonaci") > 0 Then
                        ConsideraSpessore = False
                    End If
                End If
            End If

            If IsNumeric(foglio(i, 2).Text) AndAlso foglio(i, 2).CellValue > 0 Then
                If (foglio(i, 2).CellValue > 0) And ConsideraSpessore Then
                    ' Thickness in metres times column 23, which the glazing branch reads as
                    ' density, adds up to the areal mass stored in p_ro.
                    ro += foglio(i, 2).CellValue / 1000 * foglio(i, 23).CellValue
                End If
            End If



            If isvetro AndAlso IsNumeric(foglio(i, 9).Text) Then
                Select Case foglio(i, 9).CellValue
                    Case 0 ' vetro resistenze di adduzione esterna / interna
                        If i = 1 Then
                            C.VETRO.Rsi = foglio(i, 24).CellValue
                        Else
                            C.VETRO.Rse = foglio(i, 24).CellValue
                        End If
                    Case 102 ' intercapedine
                        Dim NewCameraAria As New Archivi.Elementi.CalcoloUg.structINTERCAPEDINE
                        NewCameraAria.spessoreIntercapedine_m = foglio(i, 2).CellValue / 1000
                        ' Emissivities of the gas gap are taken from neighbouring rows: column 11
                        ' of the pane before and column 10 of the pane after.
                        NewCameraAria.E_n_Interna_input = foglio(i - 1, 11).CellValue
                        NewCameraAria.E_n_Esterna_input = foglio(i + 1, 10).CellValue
                        NewCameraAria.MassaVolumica_Rho = foglio(i, 23).CellValue
                        NewCameraAria.Conduttivita_Lambda = foglio(i, 8).CellValue
                        NewCameraAria.CapacitaTermicaSpecifica_c = foglio(i, 25).CellValue
                        NewCameraAria.ViscositaDinamica_Mu = foglio(i, 28).CellValue
                        NewCameraAria.Gas = foglio(i, 1).CellValue

                        C.VETRO.Intercapedini.Add(NewCameraAria)

                    Case 101 ' vetro lastra
                        Dim NewLastra As New Archivi.Elementi.CalcoloUg.structLASTRA
                        NewLastra.spessoreLastra_mm = foglio(i, 2).CellValue
                        C.VETRO.Lastre.Add(NewLastra)
                        ' Each pane overwrites Lambda, so the last pane row decides the value
                        ' used.
                        C.VETRO.Lambda = foglio(i, 8).CellValue
                End Select
            End If


            foglio(i, 1).CellType = "Static"
            foglio(i, 0).Font.Bold = True
            foglio(i, 0).TextColor = System.Drawing.Color.Gray

            ' Surface-resistance rows get no letter, and the other rows are lettered in order from
            ' "A"; codes 0, x, y, 0 give "", "A", "B", "".
            If IsNumeric(foglio(i, 9).Text) AndAlso foglio(i, 9).CellValue = 0 Then ' resistenza superficiale
                foglio(i, 0).Text = ""
            Else
                foglio(i, 0).Text = Chr(64 + R)
                R += 1
            End If
            ' The letter is copied to the same row of foglioCAM so that both grids show the same
            ' labels.
            Me.foglioCAM(i, 0).Text = foglio(i, 0).Text
        Next

        For j As Integer = 0 To Me.foglio.RowCount
            Me.foglio(j, 0).Borders.Left = bordoscuro
        Next
        For j As Integer = 0 To Me.foglioCAM.RowCount
            Me.foglioCAM(j, 0).Borders.Left = bordoscuro
        Next

        ' An empty or -99999 value in column 6 of the first and last rows is filled with
        ' thickness/40; 300 mm gives 7.5.
        If (foglio(1, 6).CellValue Is System.DBNull.Value) OrElse foglio(1, 6).CellValue = -99999 Then
            'velocizza edificio
            foglio(1, 6).CellValue = p_spessore / 40.0
        End If

        If (foglio(LastRow, 6).CellValue Is System.DBNull.Value) OrElse foglio(LastRow, 6).CellValue = -99999 Then
            'velocizza edificio
            foglio(LastRow, 6).CellValue = p_spessore / 40.0
        End If


        ' For glazing, U comes from the glazing calculator at the rounded angle and R is its
        ' inverse; otherwise U is the inverse of the summed resistance.
        If isvetro Then
            p_k = C.VETRO_calcolaUg(CInt(pAngolo))
            p_r = 1.0 / p_k

        Else
            p_k = 1.0 / p_r
        End If


        p_Struttura.U = p_k
        p_ro = ro

        foglio.RowStyles(LastRow).Borders.Bottom = bordoChiusura

        ' Demo builds show "demo" in place of the figures; the duplicate labels below copy
        ' whatever text was set here.
        lblU.Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(1 / p_r, Strumenti.Formattazione.FormatU))
        lblR.Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(p_r, Strumenti.Formattazione.FormatU))
        lblS.Text = IIf(Strumenti.Programma.VersioneDEMO, "demo", Format(Me.p_spessore, Strumenti.Formattazione.FormatSpessori))


        Me.lblU1.Text = Me.lblU.Text
        Me.lblR1.Text = Me.lblR.Text
        Me.lblS1.Text = Me.lblS.Text

        ' p_Struttura is rebuilt from the grid only after U and the air-gap rows have been
        ' updated.
        LeggiInterfaccia()

        Controllo_SePermessoMuroTrombe()
    End Sub

    Private Sub LeggiInterfaccia()
        On Error Resume Next

        p_DisegnoOpaca.Nome = txtNome.Text
        p_DisegnoOpaca.Codice = txtCodice.Text

        ' Glazing is stored under a descriptive type name, and any other type is stored as
        ' written.
        Select Case cmbTipo.Text.ToLower
            Case "Vetro".ToLower
                p_DisegnoOpaca.Tipo = "Elemento trasparente"
            Case Else : p_DisegnoOpaca.Tipo = cmbTipo.Text
        End Select

        ' For the drawing, only "Verticale", matched without regard to case, is vertical;
        ' "Inclinata" and any other text fall to horizontal.
        Select Case cmbDisposizione.Text.ToLower
            Case "Verticale".ToLower
                p_DisegnoOpaca.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
            Case Else
                p_DisegnoOpaca.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
        End Select

        Dim vuoti As Integer

        p_Struttura.Materiali.Clear()
        p_Struttura.Tipo = cmbTipo.Text
        p_Struttura.Disposizione = cmbDisposizione.Text

        ' The materials list is rebuilt from scratch, skipping blank rows; the count of blanks is
        ' cumulative, so scanning stops after the eleventh blank row even when filled rows are
        ' scattered among them.
        For i As Integer = 1 To Me.foglio.RowCount
            If Me.foglio(i, 1).Text.Trim = "" Then
                vuoti += 1
            Else
                p_Struttura.Materiali.Add(Struttura_FromRigaToMateriale(i))
            End If
            If vuoti > 10 Then Exit For
        Next

        ' Acoustic flags are copied only when the acoustic control exists; otherwise the previous
        ' values stay.
        If Not ctrAcustica1 Is Nothing Then
            p_Struttura.CalcolaAcustica = ctrAcustica1.CalcolaAcustica
            p_Struttura.Doppia = ctrAcustica1.Doppia
            p_Struttura.Leggera = ctrAcustica1.Leggera
        End If


        ' This match is case-sensitive, and text outside the three values leaves
        ' p_Struttura.Orientamento unchanged.
        Select Case cmbDisposizione.Text
            Case "Orizzontale"
                p_Struttura.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
            Case "Verticale"
                p_Struttura.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
            Case "Inclinata"
                p_Struttura.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA
        End Select

    End Sub

End Class
