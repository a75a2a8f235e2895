' Builds and runs the form's thermal-lag calculation and the editing grid for a layered wall
' structure. Calcolo_Sfasamento fills in default combo values, resolves the municipality id once
' into pIDComune, runs a Sfasamento_Calcolo on p_Struttura and copies its results into the p_
' fields and the result labels. Struttura_initGrid lays out the columns of foglio, and
' Struttura_dammiLastRow and Struttura_isVetro read back from it. Immagine_Anteprima either shows
' an image file chosen by the user or draws p_DisegnoOpaca from the current interface values and
' p_Struttura's materials. Most routines use On Error Resume Next, so a failing step is skipped
' silently and the following steps still run.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports x = TERMOLOG.Strumenti.XML
Imports g = TERMOLOG.Strumenti.Griglia
Imports a = TERMOLOG.Archivi.Utility
Imports s = TERMOLOG.Strumenti.Programma
Imports i = TERMOLOG.Strumenti.Immagini
Imports t = TERMOLOG.Strumenti.Tabelle
Imports n = TERMOLOG.Strumenti.Numbers
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Sfasamento

Imports RensaTra

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

#Region "SFASAMENTO"

    Private Sub Calcolo_Sfasamento()

        ' Any runtime error jumps to ErroreCalcolo, which restores the cursor and reports
        ' Err.Description in a message box instead of leaving the form in the wait state.
        On Error GoTo ErroreCalcolo

        If pEsci Then Exit Sub

        ' Missing selections get defaults so the calculation always has an orientation, a colour
        ' and a municipality: orientation index 2, colour index 0 and the municipality text
        ' "Milano".
        If cmbOrientamento.SelectedIndex = -1 Then
            cmbOrientamento.SelectedIndex = 2
        End If

        'colore: chiaro, medio chiaro, scuro
        If cmbColore.SelectedIndex = -1 Then
            cmbColore.SelectedIndex = 0
        End If

        'comune
        If cmbComune.Text = "" Then
            cmbComune.Text = "Milano"
        End If

        Me.Cursor = Cursors.WaitCursor

        p_datiOra = New List(Of Sfasamento_Risultati.RisultatoDiUnOra)

        ' The id is looked up only while it is still 0; once it is non-zero it is reused as is,
        ' whatever cmbComune currently shows.
        If pIDComune = 0 Then pIDComune = Comune.FromComuneToId(cmbComune.Text, nomeDb)

        ' The flag passed to the calculation is True exactly when a current project is loaded.
        Dim e As Boolean = If(progettoCorrente IsNot Nothing, True, False)

        'inizializzazione calcolo oggetto matematico
        Dim mio As Sfasamento_Calcolo = New Sfasamento_Calcolo(p_Struttura, pIDComune, nomeDb, cmbOrientamento.Text, e)

        ' DeltaTMax is stored before the test, so p_DeltaTMax reflects even a zero result; a zero
        ' value ends the routine with the arrow cursor and leaves the previous results and labels
        ' unchanged.
        p_DeltaTMax = mio.CondizioniAlContorno.DeltaTMax
        If mio.CondizioniAlContorno.DeltaTMax = 0 Then
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End If

        ' Index 0, 1 or 2 selects light, medium or dark; any other index leaves the calculation's
        ' own colour setting unchanged.
        Select Case cmbColore.SelectedIndex
            Case 0
                mio.Colore = Sfasamento_Calcolo.E_COLORE.E_CHIARO
            Case 1
                mio.Colore = Sfasamento_Calcolo.E_COLORE.E_MEDIO
            Case 2
                mio.Colore = Sfasamento_Calcolo.E_COLORE.E_SCURO
        End Select

        'boolcalcolairraggiamento
        mio.CalcolaIrraggiamento = cmbOrientamento.SelectedIndex <> 0
        mio.Direzione = cmbOrientamento.Text

        mio.Calcola(24)

        Sfasamento_DisegnaDiagramma(mio)

        p_sfasamento = mio.Risultati.Sfasamento
        p_attenuazione = mio.Risultati.Attenuazione
        p_CapacitaTermica1 = mio.Risultati.CapacitaTermica1
        p_CapacitaTermica2 = mio.Risultati.CapacitaTermica2
        p_Y11_Modulo = mio.Risultati.Y11.Modulo
        p_Y11_Sfasamento = mio.Risultati.Y11.Sfasamento
        p_Y22_Modulo = mio.Risultati.Y22.Modulo
        p_Y22_Sfasamento = mio.Risultati.Y22.Sfasamento
        p_Y12_Modulo = mio.Risultati.Y12.Modulo

        Dim isVetro As Boolean = CBool(Struttura_isVetro(True))
        Dim isV As Boolean

        ' isV is still at its Boolean default of False at this point, so these labels and the
        ' numbered captions below are hidden on every run.
        lblC1.Visible = isV
        lblC2.Visible = isV
        lblYIE.Visible = isV

        Label20.Visible = isV
        Label21.Visible = isV
        Label56.Visible = isV
        Label62.Visible = isV
        Label63.Visible = isV
        Label64.Visible = isV


        If Not VisualizzaComeCERTIFICATORE Then

            'sistema multicolor
            lblC1.ForeColor = Color.Black
            ' The two capacities are Single values but widen to Double for the NaN test, so a NaN
            ' from the calculation shows the red error text instead of a formatted number.
            If Double.IsNaN(p_CapacitaTermica1) Then
                lblC1.Text = "ERRORE durante il calcolo: verifica i calori specifici dei materiali"
                lblC1.ForeColor = Color.Red
            Else
                lblC1.Text = p_CapacitaTermica1.ToString(Formattazione.FormatCapacita)
            End If

            lblC2.ForeColor = Color.Black
            If Double.IsNaN(p_CapacitaTermica2) Then
                lblC2.Text = "ERRORE durante il calcolo: verifica i calori specifici dei materiali"
                lblC2.ForeColor = Color.Red
            Else
                lblC2.Text = p_CapacitaTermica2.ToString(Formattazione.FormatCapacita)
            End If

            lblYIE.ForeColor = Color.Black
            If Double.IsNaN(p_Y12_Modulo) Then
                lblYIE.Text = "ERRORE durante il calcolo: verifica i calori specifici dei materiali"
                lblYIE.ForeColor = Color.Red
            Else
                lblYIE.Text = p_Y12_Modulo.ToString("N2")
            End If

        End If

        ' From here isV follows the display mode, so the second set of labels is shown only when
        ' not displaying as certifier.
        isV = Not VisualizzaComeCERTIFICATORE
        '16=C1; 17=C2; 18=YIE; 19=Colore Y
        lblC11.Visible = isV
        lblC21.Visible = isV
        lblYIE1.Visible = isV

        Label25.Visible = isV
        Label26.Visible = isV
        Label27.Visible = isV
        Label28.Visible = isV
        Label29.Visible = isV
        Label30.Visible = isV

        ' The mirrored labels copy the text set above; in certifier mode lblC1, lblC2 and lblYIE
        ' were not refreshed, so the copies keep whatever text those labels already held.
        lblC11.Text = lblC1.Text
        lblC21.Text = lblC2.Text
        lblYIE1.Text = lblYIE.Text

        mio = Nothing

        Me.Cursor = Cursors.Default
        ' Exit Sub keeps a successful run from falling through into the error handler and its
        ' message box.
        Exit Sub

ErroreCalcolo:
        Me.Cursor = Cursors.Default
        MsgBox("ERRORE durante il calcolo: " & Err.Description, MsgBoxStyle.Exclamation)

    End Sub

#End Region

    ''' <summary>
    ''' Each of the five RC buttons runs the same hourly simulation, differing only in the
    ''' insulation position it passes: internal, external, none, central or IE.
    ''' </summary>
    Private Sub btnCalcolaRC_Interna_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalcolaRC_Interna.Click

        MotoreOrario_SimulaStruttura(Opaca.E_POSIZIONE_ISOLANTE.INTERNO)

    End Sub

    Private Sub btnCalcolaRC_esterna_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalcolaRC_esterna.Click

        MotoreOrario_SimulaStruttura(Opaca.E_POSIZIONE_ISOLANTE.ESTERNO)

    End Sub

    Private Sub btnCalcolaRC_distribuita_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalcolaRC_distribuita.Click

        MotoreOrario_SimulaStruttura(Opaca.E_POSIZIONE_ISOLANTE.NONISOLATA)

    End Sub

    Private Sub btnCalcolaRC_centrale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalcolaRC_centrale.Click

        MotoreOrario_SimulaStruttura(Opaca.E_POSIZIONE_ISOLANTE.CENTRALE)

    End Sub

    Private Sub btnCalcolaRC_ie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalcolaRC_ie.Click

        MotoreOrario_SimulaStruttura(Opaca.E_POSIZIONE_ISOLANTE.IE)

    End Sub

    Private Sub ExpandablePanelTrasmittanza_ExpandedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpandablePanelTrasmittanza.ExpandedChanged

        ' The verification panel is refreshed only when the panel opens, not when it collapses.
        If ExpandablePanelTrasmittanza.Expanded Then
            mostraNascondiPannelloVerifiche()
        End If

    End Sub

#Region "PROPRIETA' DI FILE"

#End Region

    ''' <summary>
    ''' Reads the interface into the object, lets initH recompute the surface coefficients for the
    ''' structure's TipoOpaca, then writes hre, hri, hce and hci back to their text boxes; with On
    ''' Error Resume Next a failed cast or call leaves those boxes with their old text.
    ''' </summary>
    Private Sub CalcolaDinamicoH()

        On Error Resume Next

        'aggiornamento informazioni sull'oggetto
        LeggiInterfaccia()

        p_DisegnoOpaca.initH(DirectCast(p_DisegnoOpaca, Archivi.Elementi.Opaca).TipoOpaca)
        txthre.Text = DirectCast(p_DisegnoOpaca, Archivi.Elementi.Opaca).hre
        txthri.Text = DirectCast(p_DisegnoOpaca, Archivi.Elementi.Opaca).hri
        txthce.Text = DirectCast(p_DisegnoOpaca, Archivi.Elementi.Opaca).hce
        txthci.Text = DirectCast(p_DisegnoOpaca, Archivi.Elementi.Opaca).hci

    End Sub

    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtArea.KeyPress, txtB.KeyPress, txtH.KeyPress, txthci.KeyPress, txthce.KeyPress, txthre.KeyPress, txthri.KeyPress, txtVv_sw.KeyPress, txtAngolo.KeyPress, txtTInt.KeyPress, txtAc.KeyPress

        ' Setting Handled to True discards the key, so the helper's result decides whether the
        ' character reaches the box; CChar keeps only the first character of the trimmed decimal
        ' separator.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec)))

    End Sub

#Region "IMMAGINI"

    Private Sub Immagine_Chiedi()

        On Error Resume Next

        ' The file dialog starts in the folder of the current alternative image, or with an empty
        ' start directory when none is set.
        Dim startDirectory As String = ""
        If txtImmagineAlternativa.Text <> "" Then
            startDirectory = System.IO.Path.GetDirectoryName(txtImmagineAlternativa.Text)
        End If
        Dim st As String = Programma.ChiediFileImmagine(startDirectory, True)
        If st <> "" Then
            txtImmagineAlternativa.Text = st
        End If

        ' The preview runs even when the dialog returns an empty string; File.Exists is False for
        ' it, so the preview falls back to drawing the structure.
        Immagine_Anteprima(st)

    End Sub

    Private Sub Immagine_Anteprima(ByVal nome As String)

        On Error Resume Next

        ' The old image is detached and disposed before any new one is assigned, so each preview
        ' releases the previous bitmap's resources.
        Dim vecchiaImmagine As Image = pctImmagine.Image
        pctImmagine.Image = Nothing
        If vecchiaImmagine IsNot Nothing Then vecchiaImmagine.Dispose()
        pctImmagine.SizeMode = PictureBoxSizeMode.Zoom

        If File.Exists(nome) Then

            ' DXF and DWG files are first rendered to an image file sized to the picture box, and
            ' CaricaImmagine loads that result; other files are loaded directly.
            If nome.ToLower.EndsWith(".dxf") Or nome.ToLower.EndsWith(".dwg") Then

                Dim immagine As String = Immagini.AnteprimaDXFDWG(pctImmagine.Width, pctImmagine.Height, nome)
                pctImmagine.Image = Immagini.CaricaImmagine(immagine)

            Else

                pctImmagine.Image = Immagini.CaricaImmagine(nome)

            End If

            ' A loaded file ends the routine; the structure drawing below is used only when the
            ' name is not an existing file.
            Exit Sub

        End If

        'aggiornamento informazioni sull'oggetto
        LeggiInterfaccia()

        p_DisegnoOpaca.Nome = txtNome.Text
        p_DisegnoOpaca.Codice = txtCodice.Text
        ' "Vetro" is compared case-insensitively and stored as "Elemento trasparente"; any other
        ' type text is stored as typed.
        Select Case cmbTipo.Text.ToLower
            Case "Vetro".ToLower
                p_DisegnoOpaca.Tipo = "Elemento trasparente"
            Case Else
                p_DisegnoOpaca.Tipo = cmbTipo.Text
        End Select
        ' Only "verticale" gives a vertical drawing; every other disposition text, including an
        ' empty one, draws horizontally.
        Select Case cmbDisposizione.Text.ToLower
            Case "verticale"
                p_DisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
            Case Else
                p_DisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
        End Select
        p_DisegnoOpaca.Materiali = p_Struttura.Materiali

        ' Arrows, ghosting, legend, offsets and extra scaling are reset so the preview is a plain
        ' drawing of the layers; the spacer follows the weak glass test, which checks only the
        ' combo text.
        p_DisegnoOpaca.DrawFreccia = False
        p_DisegnoOpaca.Ghost = False
        p_DisegnoOpaca.NoFill = False
        p_DisegnoOpaca.Legenda = False
        p_DisegnoOpaca.Dx = 0.0!
        p_DisegnoOpaca.dy = 0.0!
        p_DisegnoOpaca.ScalaAgg = 1.0!
        p_DisegnoOpaca.Distanziatore = CBool(Struttura_isVetro())
        p_DisegnoOpaca.RettangoloSuStratoNumero = 0

        ' The bitmap matches the picture box size and becomes its image, so the next call to this
        ' routine disposes it at the top.
        Dim bmp As Bitmap = New Bitmap(pctImmagine.Width, pctImmagine.Height, Imaging.PixelFormat.Format32bppArgb)
        Dim newG As Graphics = Graphics.FromImage(bmp)

        newG.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality

        p_DisegnoOpaca.Disegna(newG, New Rectangle(0, 0, pctImmagine.Bounds.Width, pctImmagine.Bounds.Height), 0.9!, False, False)
        newG.Dispose()
        pctImmagine.Image = bmp

    End Sub

    Private Sub pctImmagine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctImmagine.Click

        Immagine_Chiedi()

    End Sub

#End Region

    Private Function Struttura_dammiLastRow() As Integer

        On Error Resume Next

        'trova numero ultima riga
        For i As Integer = foglio.RowCount To 1 Step -1
            If foglio(i, 1).Text <> "" Then
                Struttura_dammiLastRow = i
                Exit For
            End If
        Next

    End Function

    Private Sub Struttura_initGrid()

        On Error Resume Next

        ' BeginUpdate and EndUpdate bracket all the layout changes so the grid repaints once at
        ' the end.
        foglio.BeginUpdate()

        'ColCount da 9 a 23 names, CapTerm, calore spec., ecc..
        foglio.ColCount = 35

        g.initGriglia(foglio, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        g.PulisciGriglia(foglio)
        g.GrigliaDefaultAlignRight(foglio)

        foglio.Properties.RowHeaders = True
        foglio.DefaultRowHeight = 24
        foglio.NumberedRowHeaders = True

        foglio.RowCount = 18
        ' Columns 4 to ColCount-3 are hidden first, then selected ones are re-shown; the order
        ' matters because each later SetRange overrides the earlier state for its columns.
        foglio.HideCols.SetRange(4, foglio.ColCount - 3, True)
        foglio.HideCols.SetRange(8, 8, False)     'lambda, conduttività termica (legno = compresi tra 0.1 e 0.9 W/mK)
        foglio.HideCols.SetRange(23, 23, False)   'Densita
        foglio.HideCols.SetRange(28, 28, False)   'Mu
        foglio.HideCols.SetRange(34, 35, True)   'Nascoste solo temporaneamente
        foglio.HideCols.SetRange(25, 25, False)   'Colcapterm
        ' The recycling, finish and distance columns 29 to 33 show only when
        ' AbilitatoCerOPro(True) returns True; column 30 is then hidden again regardless.
        foglio.HideCols.SetRange(29, 33, (Not AbilitazioneCache.Cache.AbilitatoCerOPro(True)))  'LCA
        foglio.HideCols.SetRange(30, 30, True)   '6x1 voce non usata
        chkRiuso.Visible = False

        'metto nomi nascosti
        foglio(0, 1).Text = My.Resources.Strati
        foglio(0, 2).Text = My.Resources.Spessore & vbNewLine & "[mm]"
        foglio(0, 3).Text = "R" & vbNewLine & "[m²·K/W]"
        foglio(0, 8).Text = "λ" & vbNewLine & "[W/m·K]"
        foglio(0, 10).Text = "εni" & vbNewLine & "[-]"
        foglio(0, 11).Text = "εne" & vbNewLine & "[-]"
        foglio(0, 25).Text = "C" & vbNewLine & "[kJ/kg·K]"
        foglio(0, 26).Text = "mua"
        foglio(0, 27).Text = "muu"
        foglio(0, 23).Text = "ρ" & vbNewLine & "[kg/m³]"
        foglio(0, 28).Text = "μ" & vbNewLine & (ChrW(215)) & "10-5 [kg/m·s]"
        foglio(0, 29).Text = My.Resources.Riciclato
        foglio(0, 31).Text = My.Resources.Rinnovabile
        foglio(0, 32).Text = My.Resources.Finitura
        foglio(0, 33).Text = My.Resources.Distanza_km

        foglio.ColStyles(28).CellTipText = My.Resources.Viscosità_dinamica_del_gas
        foglio.ColStyles(29).CellTipText = My.Resources.Materiale_proveniente_da_ricic
        foglio.ColStyles(30).CellTipText = My.Resources.Indice_di_riciclabilità_del_ma
        foglio.ColStyles(33).CellTipText = My.Resources.Distanza_di_produzione_del_mat

        'attenzione!
        'questo serve anche a liberare la griglia
        foglio.ColStyles(2).Format = Formattazione.FormatSpessori
        foglio.ColStyles(3).Format = Formattazione.FormatR
        foglio.ColStyles(4).Format = Formattazione.FormatU
        foglio.ColStyles(8).Format = Formattazione.FormatU
        foglio.ColStyles(10).Format = "0.000"
        foglio.ColStyles(11).Format = "0.000"
        foglio.ColStyles(30).Format = "0.0"
        foglio.ColStyles(25).Format = Formattazione.FormatCapacita
        foglio.ColStyles(26).Format = Formattazione.FormatMuUA
        foglio.ColStyles(27).Format = Formattazione.FormatMuUA
        foglio.ColStyles(23).Format = Formattazione.FormatRo
        foglio.ColStyles(28).Format = Formattazione.FormatMu
        foglio.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        foglio.ColStyles(3).Format = Formattazione.FormatR

        ' Thickness accepts any Double, while columns 29 and 30 are limited to 0–100; all three
        ' use the program's decimal separator in the editor.
        With foglio.ColStyles(2)
            .CellValueType = GetType(Double)
            .StrictValueType = True
            .ValidateValue.Minimum = Double.NegativeInfinity
            .ValidateValue.Maximum = Double.PositiveInfinity
            .ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor0
            .CurrencyEdit.CurrencyDecimalSeparator = Programma.Sep_Dec
        End With
        With foglio.ColStyles(29)
            .CellValueType = GetType(Double)
            .StrictValueType = True
            .ValidateValue.Minimum = 0
            .ValidateValue.Maximum = 100
            .ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor13
            .CurrencyEdit.CurrencyDecimalSeparator = Programma.Sep_Dec
        End With
        With foglio.ColStyles(30)
            .CellValueType = GetType(Double)
            .StrictValueType = True
            .ValidateValue.Minimum = 0
            .ValidateValue.Maximum = 100
            .ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor13
            .CurrencyEdit.CurrencyDecimalSeparator = Programma.Sep_Dec
        End With
        foglio.ColStyles(2).CellTipText = My.Resources.Spessore_del_materiale_in_mill
        foglio.ColStyles(3).CellTipText = My.Resources.Resistenza_termica_dello_strat
        foglio.ColStyles(8).CellTipText = My.Resources.Conduttività_del_materiale_W_m
        foglio.ColStyles(23).CellTipText = My.Resources.Densità_del_materiale_kg_m
        foglio.ColStyles(25).CellTipText = My.Resources.Calore_specifico_kJ_kgK
        foglio.ColStyles(26).CellTipText = My.Resources.Fattore_di_resistenza_al_vapor
        foglio.ColStyles(27).CellTipText = My.Resources.Fattore_di_resistenza_al_vapor0
        foglio.ColStyles(31).CellTipText = My.Resources.Indica_se_il_materiale_provien
        foglio.ColStyles(32).CellTipText = My.Resources.Indica_se_il_materiale_è_da_ri


        ' Columns 4 to 24 become numeric without strict typing, so invalid text is not rejected as
        ' it is in column 2.
        For i As Integer = 4 To 24

            With foglio.ColStyles(i)
                .CellValueType = GetType(Double)
                .ValidateValue.Minimum = Double.NegativeInfinity
                .ValidateValue.Maximum = Double.PositiveInfinity
                .CurrencyEdit.CurrencyDecimalSeparator = Programma.Sep_Dec
            End With

        Next

        ' This runs after the loop so column 22 ends up as a string column despite being inside
        ' the numeric range.
        foglio.ColStyles(22).CellValueType = GetType(String)

        ' The header row is made one and a half times taller so the two-line captions built with
        ' vbNewLine fit.
        foglio.RowHeights(0) = foglio.RowHeights(0) * 1.5

        foglio.Model.Options.NumberedRowHeaders = False
        foglio.ColWidths(0) = 20
        foglio.ColWidths(31) = 85
        foglio.ColWidths(32) = 85

        ' Row header cells are emptied and given the dark left border, matching the corner cell
        ' set next.
        For i As Integer = 1 To foglio.RowCount
            foglio(i, 0).Text = ""
            foglio(i, 0).Borders.Left = bordoscuro
        Next

        foglio(0, 0).Borders.Left = bordoscuro

        ' Columns 29 and 30 are plain disabled text boxes, so their values can be displayed but
        ' not edited in the grid.
        foglio.ColStyles(30).CellType = "TextBox"
        foglio.ColStyles(30).Enabled = False
        foglio.ColStyles(29).CellType = "TextBox"
        foglio.ColStyles(29).Enabled = False

        ' Long layer names are cut with an ellipsis instead of wrapping onto a second line.
        foglio.ColStyles(1).WrapText = False
        foglio.ColStyles(1).Trimming = StringTrimming.EllipsisCharacter

        g.IntestazioneColonne(foglio)
        g.IntestazioneRighe(foglio)
        foglio.EndUpdate()
        foglio.Refresh()

        'inizializza foglio cam
        CAM_initGrid()

    End Sub

    Private Function Struttura_isVetro(Optional ByVal strongTest As Boolean = False)

        On Error Resume Next

        ' The weak test checks only that the type combo reads "Vetro"; the strong test also
        ' requires every numeric value in column 9 of the used rows to be 0, 101 or 102.
        If Not strongTest Then
            Struttura_isVetro = cmbTipo.Text = "Vetro"
        Else
            Dim controllo As Boolean = True
            For i As Integer = 1 To Struttura_dammiLastRow()

                ' Non-numeric cells are skipped and do not affect the result; with no used rows
                ' the loop does not run and only the combo text decides. For example, codes 0 and
                ' 101 with "Vetro" give True, while a single code 5 gives False.
                If IsNumeric(foglio(i, 9).Text) Then

                    Select Case foglio(i, 9).CellValue
                        Case 0
                        Case 102
                        Case 101

                        Case Else
                            controllo = False

                    End Select

                End If

            Next

            Struttura_isVetro = controllo And cmbTipo.Text = "Vetro"

        End If

    End Function


    'riquadri
    Private pIDComune As Integer

    'gestione griglia dinamica
    Private VisualizzaComeCERTIFICATORE As Boolean

    'sfasamento
    Private p_sfasamento As Double
    Private p_attenuazione As Double
    ''' <summary>
    ''' Recreated as an empty list at the start of every Calcolo_Sfasamento run.
    ''' </summary>
    Private p_datiOra As List(Of Sfasamento_Risultati.RisultatoDiUnOra)
    ''' <summary>
    ''' Filled from the calculation results; a NaN value here makes the matching label show the red
    ''' error text.
    ''' </summary>
    Private p_CapacitaTermica1 As Single
    Private p_CapacitaTermica2 As Single

    ''' <summary>
    ''' Magnitudes and phase shifts from the calculation's Y11, Y22 and Y12 results; only Y12's
    ''' magnitude is shown, as the YIE label.
    ''' </summary>
    Private p_Y11_Modulo As Double
    Private p_Y11_Sfasamento As Double
    Private p_Y22_Modulo As Double
    Private p_Y22_Sfasamento As Double
    Private p_Y12_Modulo As Double

#Region "AGGREGAZIONE"

#End Region

#Region "VARIABILI PER LA GESTIONE CAM"

    ''' <summary>
    ''' Percorso del Database in cui si trova la struttura in lavorazione
    ''' </summary>
    ''' <remarks></remarks>
    Private nomeDb As String

    ''' <summary>
    ''' When set, Calcolo_Sfasamento passes True as the last constructor argument of the
    ''' calculation.
    ''' </summary>
    Private progettoCorrente As Archivi.clProgetto

    'gestione struttura
    ''' <summary>
    ''' Struttura attualmente in lavorazione
    ''' </summary>
    ''' <remarks></remarks>
    Private p_Struttura As Archivi.Elementi.Opaca

    'gestione disegno

#End Region

End Class
