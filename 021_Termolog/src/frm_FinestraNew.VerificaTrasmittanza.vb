' Handles the frame, glass and transmittance-check part of the window form. Frame and glass
' handlers write the edited value into the first or second glass or frame of istanzaFinestra,
' chosen by primoSecondo, and then start a recalculation. DisegnaVerifiche compares the value
' shown in txtUw with limits that ULimiteStruttura computes. Those limits come from the form's own
' municipality, year and limits inputs when nomeDb equals Programma.Nome_db, and from
' progettoCorrente otherwise. Choosing a municipality updates pIndiceZonaComune, which the limit
' and drawing code read. Option Compare Text makes the string comparisons and Select Case tests
' below case-insensitive.
Option Compare Text

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma

Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm




#Region "Telaio"
    ''' <summary>
    ''' Rebuilds the spacing list only for one frame material: index 4 when the first UNI option is
    ''' selected, index 3 otherwise. It then sets a matching spacer material and recalculates Uf. Uf
    ''' is recalculated even when no branch matched.
    ''' </summary>
    Private Sub cmbTipo_Telaio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo_Telaio.SelectedIndexChanged
        ' With On Error Resume Next a failing statement, such as an out-of-range SelectedIndex, is
        ' skipped, and the handler still reaches the Uf recalculation.
        On Error Resume Next
        ToolTip1.SetToolTip(Me.cmbTipo_Telaio, cmbTipo_Telaio.Text)
        If cmbTelaio_UNI.SelectedIndex = 0 Then
            'Per default spesso i telai alluminio sono a taglio termico
            If cmbMaterialeTelaio_Telaio.SelectedIndex = 4 Then
                Select Case cmbTipo_Telaio.SelectedIndex
                    Case 0  'spessore distanza barrette
                        lblSpessoreDistanza10077.Text = "Distanza barrette" 'da 4 a 36
                        cmbSpessore_Telaio.Items.Clear()
                        For x As Integer = 4 To 36
                            cmbSpessore_Telaio.Items.Add(x)
                        Next
                        ' The list starts at 4, so index 16 holds 4 + 16 = 20. Setting
                        ' SelectedIndex also raises the SelectedIndexChanged handler below, so Uf
                        ' is computed once there and again at the end of this method.
                        cmbSpessore_Telaio.SelectedIndex = 16 'imposto spessore 20
                        cmbSpessore_Telaio.Enabled = True

                        cmbMaterialeTelaio_Vetro.SelectedIndex = 1 'imposto pvc

                    Case 1  'nessun distanziale
                        ' An index of -1 clears the selection but keeps the items from any earlier
                        ' branch, so the disabled box still holds the old list.
                        cmbSpessore_Telaio.SelectedIndex = -1
                        cmbSpessore_Telaio.Enabled = False
                        cmbMaterialeTelaio_Vetro.SelectedIndex = 2 'imposto alluminio
                End Select
            End If
        Else    'solo se alluminio
            'Per default spesso i telai alluminio sono a taglio termico
            If cmbMaterialeTelaio_Telaio.SelectedIndex = 3 Then
                Select Case cmbTipo_Telaio.SelectedIndex
                    Case 0  'spessore distanza barrette
                        lblSpessoreDistanza10077.Text = "Distanza barrette"
                        cmbSpessore_Telaio.Items.Clear()
                        ' In this branch the entries are range strings rather than integers, so
                        ' the Uf calculation reads text such as "14-16" here.
                        cmbSpessore_Telaio.Items.Add("14-16")
                        cmbSpessore_Telaio.Items.Add("22-28")
                        cmbSpessore_Telaio.Items.Add("30-36")
                        cmbSpessore_Telaio.Items.Add("36-42")
                        cmbSpessore_Telaio.Items.Add("52-58")

                        cmbSpessore_Telaio.SelectedIndex = 0
                        cmbSpessore_Telaio.Enabled = True

                        cmbMaterialeTelaio_Vetro.SelectedIndex = 1 'imposto pvc
                    Case 1  'nessun distanziale
                        cmbSpessore_Telaio.SelectedIndex = -1
                        cmbSpessore_Telaio.Enabled = False
                        cmbMaterialeTelaio_Vetro.SelectedIndex = 2 'imposto alluminio
                End Select
            End If
        End If

        ' Uses primoSecondo, so the recalculation targets the same first or second frame that the
        ' value handlers write to.
        DaFormAIstanza_e_Calcola_Uf(primoSecondo)

    End Sub

    ''' <summary>
    ''' Each key release recalculates from the text typed so far. Typed text can skip
    ''' SelectedIndexChanged, which is why this handler exists alongside it.
    ''' </summary>
    Private Sub cmbSpessore_Telaio_KeyUp(sender As Object, e As KeyEventArgs) Handles cmbSpessore_Telaio.KeyUp

        DaFormAIstanza_e_Calcola_Uf(primoSecondo)

    End Sub

    ''' <summary>
    ''' Fires for list picks and for the programmatic index changes made in
    ''' cmbTipo_Telaio_SelectedIndexChanged.
    ''' </summary>
    Private Sub cmbSpessore_Distanza10077_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSpessore_Telaio.SelectedIndexChanged

        DaFormAIstanza_e_Calcola_Uf(primoSecondo)

    End Sub
#End Region

#Region "Vetro"
    ''' <summary>
    ''' Writes Ug into the first or second glass and refreshes U and the check panel.
    ''' </summary>
    Private Sub txtUg_ValueChanged(sender As Object, e As EventArgs) Handles txtUg.ValueChanged
        On Error Resume Next

        ' Does nothing while dataListener is missing or IsSospeso is set, so values loaded into
        ' the form are not copied back. An empty value is also ignored, which keeps the previous
        ' Ug.
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        If txtUg.Value Is Nothing Then Exit Sub

        If primoSecondo Then
            Me.istanzaFinestra.primoVetro.Ug = txtUg.Value
        Else
            Me.istanzaFinestra.secondoVetro.Ug = txtUg.Value
        End If

        CalcoloU_AggiornaVerificaTrasmittanza()

    End Sub

    ''' <summary>
    ''' Same routing as txtUg, for the glass edge term psiG.
    ''' </summary>
    Private Sub txtPsi_g_ValueChanged(sender As Object, e As EventArgs) Handles txtPsi_g.ValueChanged
        On Error Resume Next

        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        If txtPsi_g.Value Is Nothing Then Exit Sub

        If primoSecondo Then
            Me.istanzaFinestra.primoVetro.psiG = txtPsi_g.Value
        Else
            Me.istanzaFinestra.secondoVetro.psiG = txtPsi_g.Value
        End If

        CalcoloU_AggiornaVerificaTrasmittanza()

    End Sub
#End Region

#Region "Telaio"
    ''' <summary>
    ''' Same routing as the glass handlers, for the first or second frame's Uf.
    ''' </summary>
    Private Sub txtUf_ValueChanged(sender As Object, e As EventArgs) Handles txtUf.ValueChanged
        On Error Resume Next

        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        If txtUf.Value Is Nothing Then Exit Sub

        If primoSecondo Then
            Me.istanzaFinestra.primoTelaio.Uf = txtUf.Value
        Else
            Me.istanzaFinestra.secondoTelaio.Uf = txtUf.Value
        End If

        CalcoloU_AggiornaVerificaTrasmittanza()

    End Sub

    ''' <summary>
    ''' Has no dataListener guard. The raw text goes straight into DR on every key release. If that
    ''' assignment raises an error it is skipped, DR keeps its old value, and the recalculation
    ''' still runs.
    ''' </summary>
    Private Sub txtDR_KeyUp(sender As Object, e As KeyEventArgs) Handles txtDR.KeyUp
        On Error Resume Next

        Me.istanzaFinestra.DR = txtDR.Text
        CalcoloU_AggiornaVerificaTrasmittanza()

    End Sub
#End Region

#Region "Immagine"
    ''' <summary>
    ''' Opens the image chooser in the folder of the last chosen file, which is kept in
    ''' pctImmagine.Tag. The first time, the start folder is empty.
    ''' </summary>
    Private Sub Immagine_Chiedi()
        On Error Resume Next

        Dim FilePiano As String = ""
        Dim pathFinestrelle As String = ""

        If Me.pctImmagine.Tag <> "" Then
            'file già cercato precedentemente
            pathFinestrelle = System.IO.Path.GetDirectoryName(Me.pctImmagine.Tag)
        End If

        ' The second argument is passed as True. The returned path is empty when nothing was
        ' chosen.
        FilePiano = Programma.ChiediFileImmagine(pathFinestrelle, True)

        If FilePiano <> "" Then
            Me.pctImmagine.Tag = FilePiano
            ' An empty name leaves both the preview and Tag on the earlier image.
            Immagine_Anteprima(FilePiano)
        End If

    End Sub

    ''' <summary>
    ''' Clears the box before loading, so an unreadable or missing file leaves it blank instead of
    ''' showing the old picture.
    ''' </summary>
    Private Sub Immagine_Anteprima(nome As String)
        On Error Resume Next

        Me.pctImmagine.Image = Nothing
        Me.pctImmagine.SizeMode = PictureBoxSizeMode.Zoom

        If System.IO.File.Exists(nome) Then

            ' ToLower makes the extension test case-insensitive, because EndsWith ignores Option
            ' Compare.
            If nome.ToLower.EndsWith(".dxf") Or nome.ToLower.EndsWith(".dwg") Then
                ' A DXF or DWG drawing cannot be loaded as a bitmap. Immagini first renders it at
                ' the box's current size and returns an image path, which is then loaded.
                Dim nomeImmagine = Immagini.AnteprimaDXFDWG(pctImmagine.Width, pctImmagine.Height, nome)
                Me.pctImmagine.Image = Immagini.CaricaImmagine(nomeImmagine)
            Else
                Me.pctImmagine.Image = Immagini.CaricaImmagine(nome)
            End If
        Else
            ' For a missing file only a repaint happens, showing the empty box.
            Me.pctImmagine.Refresh()
        End If

    End Sub

    Private Sub pctImmagine_Click(sender As Object, e As EventArgs) Handles pctImmagine.Click

        Immagine_Chiedi()

    End Sub
#End Region

#Region "Verifiche"

    ''' <summary>
    ''' The check text is produced only by drawing, so callers that change the municipality or the
    ''' limits call this to repaint the panel.
    ''' </summary>
    Private Sub AggiornaVerificaTrasmittanza()

        Me.PanelVerifiche.Refresh()

    End Sub

    ''' <summary>
    ''' Builds a Syncfusion tooltip whose body text comes from LimitiENormative.ToolTipVerificaU. It
    ''' passes the selected limits text and whether the form works on the archive database.
    ''' </summary>
    Private Sub AggiornaToolTipVerificaU()
        On Error Resume Next

        Dim ToolTipInfo As New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        ToolTipInfo.Header.Font = New Font("Segoe UI", 8, FontStyle.Bold)
        ToolTipInfo.Header.Text = My.Resources.Trasmittanza_limite
        ToolTipInfo.BackColor = Color.WhiteSmoke
        ToolTipInfo.Body.Font = New Font("Segoe UI", 8)
        ToolTipInfo.Body.Text = LimitiENormative.ToolTipVerificaU(Me.cmbLimiti.Text, (nomeDb = Programma.Nome_db), True)
        ToolTipInfo.Header.Font.Dispose()
        ToolTipInfo.Body.Font.Dispose()

    End Sub

    ''' <summary>
    ''' Draws up to two rows. In superbonus mode the top half compares U with the superbonus limit
    ''' and the bottom half with the law limit. Otherwise a single row fills the panel. Example with
    ''' height 80: passoY is 40, w is 16, and the first icon sits at y = 80/4 - 8 = 12 with its text
    ''' rectangle at 0..40. The second row then has y1 = 0 + 40 + 20 + 2 = 62, its icon at y = 52,
    ''' and its text rectangle at 42..82.
    ''' </summary>
    Private Sub DisegnaVerifiche(Canvas As System.Drawing.Graphics)
        On Error Resume Next

        'Disegno
        Canvas.Clear(Color.White)

        ' Nothing is drawn for an element whose dispersion side is the zone's internal space, so
        ' no verification applies.
        If VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = E_VERSO.LOCALE_INTERNO_ALLA_ZONA Then Exit Sub 'paretinest

        If (Me.chkTrasmittanzaSerramento.Checked = True) Then

            AggiornaToolTipVerificaU()

            Dim x As Single
            Dim y As Single
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Near
            sf.LineAlignment = StringAlignment.Center

            Dim Testo As String = String.Empty
            Dim Brush As SolidBrush = Brushes.Black

            Dim x1, y1 As Single
            Dim cellRect As Rectangle = New Rectangle(0, 0, PanelVerifiche.Width - 1, PanelVerifiche.Height - 1)

            'interriga
            Dim passoY As Single = PanelVerifiche.Height / 2
            Dim ULimit As Double

            ' The window U comes from txtUw. Below, 0 means that no U is available yet.
            Dim ValoreU As Single = CDbl(txtUw.TextBox.Value)

            Dim w As Single = 16

            x = 16
            x1 = x + 20
            y1 = y

            y = (PanelVerifiche.Height / 4) - (w / 2)

            If Not prog Is Nothing AndAlso prog.SuperBonus AndAlso VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) <> E_VERSO.LOCALE_INTERNO_ALLA_ZONA Then
                'logica superbonus (IMPORTO SUPERBONUS)

                ULimit = CalcolaULimiteRispettoAllaFormSB()

                ' The demo version shows a fixed message with a green icon and skips the
                ' comparison.
                If VersioneDEMO Then
                    Testo = My.Resources.Trasmittanza_serramento_Demo
                    Canvas.DrawImage(My.Resources.verde, New Rectangle(x, y, w, w))
                    Canvas.DrawString(Testo, pFontStd, Brushes.Black, x1, y1, sf)
                Else

                    ' The zone label follows the project's municipality when working on a project,
                    ' and the form's selected municipality when working on the archive.
                    Dim zona As String
                    If nomeDb <> Programma.Nome_db() Then
                        Dim zonaNumero As String = Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE)
                        zona = $" ({My.Resources.requisiti_ecobonus__Zona & zonaNumero})"
                    Else
                        Dim zonaNumero As String = Archivi.Elementi.Comune.DaIndexAZona(pIndiceZonaComune)
                        zona = $" ({My.Resources.requisiti_ecobonus__Zona & zonaNumero})"
                    End If

                    ' A check fails only when both values are positive and U exceeds the limit.
                    ' For example, 1.5 against 1.3 draws red with "1.5 > 1.3". A zero limit with a
                    ' positive U is drawn as passing, and a zero U draws no icon at all.
                    If ValoreU > 0 And ULimit > 0 And ValoreU > ULimit Then 'verifica fallita
                        Testo = My.Resources.trasmittanza_oltre_i_limiti_di_legge & Chr(13) & Chr(10)
                        Testo = Testo & Format(ValoreU, Formattazione.FormatU) & " > " & Format(ULimit, Formattazione.FormatU) & " W/m²K"
                        Brush = Brushes.Red

                        Canvas.DrawImage(My.Resources.rosso, New Rectangle(x, y, w, w))
                    ElseIf ValoreU > 0 Then
                        Testo = My.Resources.Trasmittanza_superbonus_OK & Chr(13) & Chr(10)
                        Testo = Testo & Format(ValoreU, Formattazione.FormatU) & " <= " & Format(ULimit, Formattazione.FormatU) & " W/m²K"
                        Brush = Brushes.Black

                        Canvas.DrawImage(My.Resources.verde, New Rectangle(x, y, w, w))
                    End If

                    ' The zone is appended in every case, so the row shows at least the zone label
                    ' even without a U.
                    Testo &= zona

                    If Testo <> "" Then 'testo

                        Dim rettangolo_testo As New Rectangle(x1, y1, PanelVerifiche.Width - x1, passoY)
                        Canvas.DrawString(Testo, pFontStd, Brush, rettangolo_testo, sf)

                    End If

                End If

                ' Moves the text baseline and the icon down one row for the law-limit check.
                y1 += (passoY + (passoY / 2)) + 2
                y += passoY

            Else

                ' Without superbonus, the single row is centred vertically and passoY spans the
                ' whole panel height.
                y1 = PanelVerifiche.Height / 2
                y = y1 - (w / 2)
                passoY = PanelVerifiche.Height

            End If

            'controllo se comune esiste
            If nomeDb = Programma.Nome_db() Then
                ' In archive mode the law check needs a year, because
                ' CalcolaULimiteRispettoAllaForm converts cmbAnno.Text to an integer. It also
                ' needs a zone index, where -1 is treated as no municipality.
                If cmbAnno.Text = "" Then
                    Exit Sub
                End If

                If pIndiceZonaComune = -1 Then
                    Exit Sub
                End If
            End If

            ' Without a corrected U the second row is not drawn at all.
            If txtUw_corretta.Text = "" Then Exit Sub

            ULimit = CalcolaULimiteRispettoAllaForm()


            If VersioneDEMO Then
                Testo = My.Resources.Trasmittanza_serramento_Demo
                Canvas.DrawImage(My.Resources.verde, New Rectangle(x, y, w, w))
                Canvas.DrawString(Testo, pFontStd, Brushes.Black, x1, y1, sf)
            Else

                Dim zona As String
                Dim zonaNumero As String
                If nomeDb <> Programma.Nome_db() Then
                    zonaNumero = Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE)
                    ' Unlike the superbonus row, this label also carries the reference year: the
                    ' project's DIA year, or the year chosen on the form.
                    zona = $" ({"Zona " & zonaNumero & " - " & progettoCorrente.annoDataDIA})"
                Else
                    zonaNumero = Archivi.Elementi.Comune.DaIndexAZona(pIndiceZonaComune)
                    zona = $" ({"Zona " & zonaNumero & " - " & cmbAnno.Text})"
                End If

                If ValoreU > 0 And ULimit > 0 And ValoreU > ULimit Then 'verifica fallita
                    Testo = My.Resources.trasmittanza_oltre_i_limiti_di_legge & Chr(13) & Chr(10)
                    Testo = Testo & Format(ValoreU, Formattazione.FormatU) & " > " & Format(ULimit, Formattazione.FormatU) & " W/m²K"
                    Brush = Brushes.Red

                    Canvas.DrawImage(My.Resources.rosso, New Rectangle(x, y, w, w))
                ElseIf ValoreU > 0 Then
                    Testo = My.Resources.Trasmittanza_OK & Chr(13) & Chr(10)
                    Testo = Testo & Format(ValoreU, Formattazione.FormatU) & " <= " & Format(ULimit, Formattazione.FormatU) & " W/m²K"
                    Brush = Brushes.Black

                    Canvas.DrawImage(My.Resources.verde, New Rectangle(x, y, w, w))
                End If

                Testo = Testo & zona

                If Testo <> "" Then 'testo

                    ' The rectangle is centred on y1 and is one passoY tall, so the text lines up
                    ' with the icon.
                    Dim rettangolo_testo As New Rectangle(x1, y1 - passoY / 2, PanelVerifiche.Width - x1, passoY)
                    Canvas.DrawString(Testo, pFontStd, Brush, rettangolo_testo, sf)

                End If

            End If
            sf.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' When the check is enabled, archive mode unlocks the municipality, year and limits inputs and
    ''' fills the municipality list without prompts. Project mode copies these values from
    ''' progettoCorrente instead.
    ''' </summary>
    Private Sub SistemaPannelloUlimite()
        On Error Resume Next

        'trasmittanza
        If Me.chkTrasmittanzaSerramento.Checked = True Then
            If LavoroSuArchivio Then
                Me.cmbComune.Enabled = True
                CercaComune(True)
                Me.cmbAnno.Enabled = True
                Me.cmbLimiti.Enabled = True
            Else
                ' The name must be set before AggiornaIndiceZonaComune, which looks the
                ' municipality up by cmbComune.Text.
                Me.cmbComune.Text = progettoCorrente.Comune

                AggiornaIndiceZonaComune()

                Me.cmbAnno.Text = progettoCorrente.annoDataDIA
                Me.cmbLimiti.Text = LimitiENormative.GETTesto_DaNomeXML(progettoCorrente.Limiti)
            End If
        End If

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Builds a ULimiteStruttura in foldertemp for the current dispersion side. It returns the
    ''' window limit for Legge90_STATO_DI_FATTO. The wait cursor is reset before returning, because
    ''' On Error Resume Next lets execution reach the end even after errors.
    ''' </summary>
    Private Function CalcolaULimiteRispettoAllaForm() As Double
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        Dim ULimit As Double

        'creazione della struttura
        Dim strutturaCorrente As New ULimiteStruttura(foldertemp)
        strutturaCorrente.Verso = VERSO_DaStringaAEnum(Me.cmbDisperdeVerso.Text)

        If nomeDb = Programma.Nome_db Then
            ' The archive date is mid-year in the chosen year, so a year of "2021" gives 15 June
            ' 2021.
            Dim Data As Date = New Date(CInt(cmbAnno.Text), 6, 15)
            strutturaCorrente.E_UnaStruttura_Archivio(Data, pIndiceZonaComune, LimitiENormative.GETNomeXML_DaTesto(cmbLimiti.Text))
        Else
            ' In project mode the limits name passed is empty, and the project's DIA date is used.
            strutturaCorrente.E_UnaStruttura_Relazione(progettoCorrente, progettoCorrente.DataDIA, "")
        End If
        ULimit = strutturaCorrente.CalcolaULimite_Finestra(E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

        strutturaCorrente = Nothing

        Me.Cursor = Cursors.Default

        Return ULimit

    End Function

    ''' <summary>
    ''' Superbonus variant. It sets the Finestra category, passes the "Detrazioni superbonus" name
    ''' in both modes, and uses CalcolaULimite_Struttura instead of the window-specific calculation.
    ''' </summary>
    Private Function CalcolaULimiteRispettoAllaFormSB() As Double
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        Dim ULimit As Double

        'creazione della struttura
        Dim strutturaCorrente As New ULimiteStruttura(foldertemp)

        'di default imposto la categoria superbonus
        strutturaCorrente.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Finestra

        strutturaCorrente.Verso = VERSO_DaStringaAEnum(Me.cmbDisperdeVerso.Text)

        If nomeDb = Programma.Nome_db Then
            Dim Data As Date = New Date(CInt(cmbAnno.Text), 6, 15)
            strutturaCorrente.E_UnaStruttura_Archivio(Data, pIndiceZonaComune, "Detrazioni superbonus")
        Else
            strutturaCorrente.E_UnaStruttura_Relazione(progettoCorrente, progettoCorrente.DataDIA, "Detrazioni superbonus")
        End If
        ULimit = strutturaCorrente.CalcolaULimite_Struttura(E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

        strutturaCorrente = Nothing

        Me.Cursor = Cursors.Default

        Return ULimit

    End Function

    ''' <summary>
    ''' Returns 0 for an empty side without touching the cursor. Otherwise it works like
    ''' CalcolaULimiteRispettoAllaForm, but with the side taken from versoVetro and the generic
    ''' structure calculation.
    ''' </summary>
    Private Function CalcolaULimiteRispettoAllaForm_Vetro(versoVetro As String) As Double
        On Error Resume Next

        If versoVetro = "" Then Return 0
        Me.Cursor = Cursors.WaitCursor

        Dim ULimit As Double

        'creazione della struttura
        Dim strutturaCorrente As New ULimiteStruttura(foldertemp)
        strutturaCorrente.Verso = VERSO_DaStringaAEnum(versoVetro)

        If nomeDb = Programma.Nome_db Then
            Dim Data As Date = New Date(CInt(cmbAnno.Text), 6, 15)
            strutturaCorrente.E_UnaStruttura_Archivio(Data, pIndiceZonaComune, LimitiENormative.GETNomeXML_DaTesto(cmbLimiti.Text))
        Else
            strutturaCorrente.E_UnaStruttura_Relazione(progettoCorrente, progettoCorrente.DataDIA, "")
        End If
        ULimit = strutturaCorrente.CalcolaULimite_Struttura(E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

        strutturaCorrente = Nothing

        Me.Cursor = Cursors.Default

        Return ULimit

    End Function

    ''' <summary>
    ''' Fills cmbComune through Comune.CercaComune_SqlCE. When called at start-up (True), it gives
    ''' no feedback.
    ''' </summary>
    Private Sub CercaComune(Optional ByVal chiamatoAllInizio As Boolean = False)
        On Error Resume Next

        Archivi.Elementi.Comune.CercaComune_SqlCE(Me.cmbComune)

        If Not chiamatoAllInizio Then
            If cmbComune.Items.Count = 0 Then
                Dim msgb As New RensaTra.Controlli.LogicalMsgBox(My.Resources.Nessun_comune_in_archivio_cont, 0)
                msgb.SoloOk()
                msgb.ShowDialog(Me)
                cmbComune.Focus()
            Else
                ' Several matches open the drop-down for the user to choose. A single match is
                ' selected directly, which raises cmbComune_SelectedIndexChanged and so updates
                ' the zone and the panel.
                If cmbComune.Items.Count > 1 Then
                    cmbComune.DroppedDown = True
                    cmbComune.Focus()
                Else
                    cmbComune.SelectedIndex = 0
                    cmbComune.DroppedDown = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the municipality by name from nomeDb and stores its climate-zone index in
    ''' pIndiceZonaComune, which the drawing and limit methods read.
    ''' </summary>
    Private Sub AggiornaIndiceZonaComune()
        'aggiorna indice zona comune
        On Error Resume Next

        Dim comuneApp = New Archivi.Elementi.Comune()
        comuneApp.RetrieveFromDb(cmbComune.Text, nomeDb, Nothing)
        pIndiceZonaComune = comuneApp.ZonaClimatica_INDICE
        comuneApp = Nothing

    End Sub

    ''' <summary>
    ''' The zone index is updated before the limits check and the repaint, so the panel is drawn
    ''' with the new municipality's zone.
    ''' </summary>
    Private Sub cmbComune_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbComune.SelectedIndexChanged
        On Error Resume Next

        AggiornaIndiceZonaComune()
        Controllo_Comune_Limiti()
        AggiornaVerificaTrasmittanza()

    End Sub

    Private Sub cmbComune_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbComune.KeyDown
        On Error Resume Next

        ' Enter runs the search with feedback, unlike the silent search at start-up.
        If e.KeyCode = Keys.Enter Then CercaComune()

    End Sub

#End Region

#Region "DA TEMPLATE"
    ''' <summary>
    ''' When Decimali.txtNumbersWithDecimalOnly returns True, e.Handled rejects the key. The decimal
    ''' separator is the first character of the trimmed Sep_Dec value.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox2(sender As Object, e As KeyPressEventArgs) Handles _
        txtAreaVetro.KeyPress, txtAreaTotale.KeyPress, txtAreaTelaio.KeyPress,
        txtRoTelaio.KeyPress, txtProfonditaTelaio.KeyPress, txthre.KeyPress,
        txthce.KeyPress, txthri.KeyPress, txthci.KeyPress, txtg_gl_n.KeyPress, txtFshut.KeyPress, txtTauTrasm.KeyPress,
        txtDR.KeyPress, txtRs.KeyPress, txtEpsilon.KeyPress,
        txtLarghezza.KeyPress, txtAltezza.KeyPress, txtLarghezza2.KeyPress, txtAltezza2.KeyPress,
        txtSpessoreSopraluce.KeyPress, txtLunghSupVetrata.KeyPress, txtAltezzaSopraluce.KeyPress,
        txtLambdaSopraluce.KeyPress, txtSpessoreSottoluce.KeyPress, txtLambdaSottoluce.KeyPress, txtAltezzaSottoluce.KeyPress,
        txtSpessSup.KeyPress, txtSpessInf.KeyPress, txtSpessLatDestro.KeyPress, txtSpessLatSinistro.KeyPress

        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, CChar(Trim(Sep_Dec())))
    End Sub

    ''' <summary>
    ''' Applies the same numeric filter to the divider thickness boxes.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox3(sender As Object, e As KeyPressEventArgs) Handles txtSpessDivVert.KeyPress, txtSpessDivOrizz.KeyPress

        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, CChar(Trim(Sep_Dec())))
    End Sub

    Private Sub txtboxUprima_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtboxUprima.KeyPress
        'SOLO NUMERI
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, CChar(Trim(Sep_Dec())))
    End Sub

#End Region

End Class
