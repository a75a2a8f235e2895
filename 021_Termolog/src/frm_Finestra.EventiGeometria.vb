' Handles the window editor's events for geometry, glazing, naming, saving and cover image. Most
' geometry edits end in DaFormAIstanza_e_Calcola_Geometria, and most glazing and gap edits end in
' DaFormAIstanza_e_Calcola_Rs or Ug. These calls pass True when
' LinkLabelPrimoSecondo_GEOMETRIA.Tag is 1. The shared flag mantieniValori is raised while the
' form writes default values. While it is set, handlers stop writing check-box states into
' istanzaFinestra, and the sopraluce shape handler returns at once. A non-empty Tag on some
' controls works as a further guard that skips default filling or instance updates. Saving goes
' through OK_Button, which gives a new record a name and a code before it raises cmdRegistra's
' click.
Option Compare Text

Imports RensaTra
Imports TERMOLOG.Archivi.Elementi

Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Every shape button first gets its "_o" image, then only the button for the selected index
    ''' gets the plain image. The combo order is not the resource numbering: index 4 lights
    ''' ButPoligono and index 11 lights ButArcoTriangolare.
    ''' </summary>
    Private Sub cmbTipoGeometria_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoGeometria.SelectedIndexChanged
        ' With Resume Next, a step that raises an error, such as converting non-numeric text, is
        ' skipped and the handler goes on with the next statement.
        On Error Resume Next

        ButRettangolo.Image = My.Resources._01_finestra_o
        ButTrapezioSimm.Image = My.Resources._02_finestra_o
        ButTrapezio.Image = My.Resources._03_finestra_o
        ButTriangolo.Image = My.Resources._04_finestra_o
        ButArcoTriangolare.Image = My.Resources._05_finestra_o
        ButPoligono.Image = My.Resources._06_finestra_o
        ButCerchio.Image = My.Resources._07_finestra_o
        ButEllisse.Image = My.Resources._08_finestra_o
        ButOvale.Image = My.Resources._09_finestra_o
        ButArcoATuttoSesto.Image = My.Resources._10_finestra_o
        ButArcoSestoAcuto.Image = My.Resources._11_finestra_o
        ButArcoSestoRibassato.Image = My.Resources._12_finestra_o
        ButValoriUtente.Image = My.Resources._13_finestra_o

        ' The complex-window option can only be used with the rectangle (index 0). Any other shape
        ' also clears the check box further down.
        chkFinestraComplessa.Enabled = cmbTipoGeometria.SelectedIndex = 0
        ' The upper and lower light panel is shown by default and hidden only in the user-values
        ' mode (index 12).
        ExpPanelSopraSotto.Visible = True
        Select Case cmbTipoGeometria.SelectedIndex
            Case 0
                ButRettangolo.Image = My.Resources._01_finestra
            Case 1
                ButTrapezioSimm.Image = My.Resources._02_finestra
            Case 2
                ButTrapezio.Image = My.Resources._03_finestra
            Case 3
                ButTriangolo.Image = My.Resources._04_finestra
            Case 4
                ButPoligono.Image = My.Resources._06_finestra
            Case 5
                ButCerchio.Image = My.Resources._07_finestra
            Case 6
                ButEllisse.Image = My.Resources._08_finestra
            Case 7
                ButOvale.Image = My.Resources._09_finestra
            Case 8
                ButArcoATuttoSesto.Image = My.Resources._10_finestra
            Case 9
                ButArcoSestoAcuto.Image = My.Resources._11_finestra
            Case 10
                ButArcoSestoRibassato.Image = My.Resources._12_finestra
                ' The lowered arch always resets the second height to 30. This runs before the Tag
                ' guard, and because 30 is positive the default check below keeps it.
                txtAltezza2.Text = "30"
            Case 11
                ButArcoTriangolare.Image = My.Resources._05_finestra
            Case 12
                ButValoriUtente.Image = My.Resources._13_finestra
                ExpPanelInfo.Expanded = True
                ExpPanelSopraSotto.Visible = False
        End Select
        If cmbTipoGeometria.SelectedIndex > 0 Then chkFinestraComplessa.Checked = False


        ' When Tag is non-empty, only the images and enabled states change. Field values stay as
        ' they are and nothing is recalculated.
        If cmbTipoGeometria.Tag <> "" Then Exit Sub

        ' Raised while default values are written, then cleared just before the final
        ' recalculation, so handlers that check it skip their own work meanwhile.
        mantieniValori = True
        ' A value is kept only if it is numeric and greater than zero; otherwise it becomes the
        ' default. AndAlso means the numeric comparison runs only on numeric text. For example,
        ' "", "abc" or "-5" all become "100".
        If txtLarghezza.Text <> "" AndAlso IsNumeric(txtLarghezza.Text) Then
            If txtLarghezza.Text <= 0 Then
                txtLarghezza.Text = "100"
            End If
        Else
            txtLarghezza.Text = "100"
        End If

        If txtLarghezza2.Text <> "" AndAlso IsNumeric(txtLarghezza2.Text) Then
            If txtLarghezza2.Text <= 0 Then
                txtLarghezza2.Text = "70"
            End If
        Else
            txtLarghezza2.Text = "70"
        End If


        If txtAltezza.Text <> "" AndAlso IsNumeric(txtAltezza.Text) Then
            If txtAltezza.Text <= 0 Then
                txtAltezza.Text = "200"
            End If
        Else
            txtAltezza.Text = "200"
        End If

        If txtAltezza2.Text <> "" AndAlso IsNumeric(txtAltezza2.Text) Then
            If txtAltezza2.Text <= 0 Then
                txtAltezza2.Text = "80"
            End If
        Else
            txtAltezza2.Text = "80"
        End If

        ' The four frame thicknesses use the same rule, each with a default of 10.
        If txtSpessInf.Text <> "" AndAlso IsNumeric(txtSpessInf.Text) Then
            If txtSpessInf.Text <= 0 Then
                txtSpessInf.Text = "10"
            End If
        Else
            txtSpessInf.Text = "10"
        End If
        If txtSpessSup.Text <> "" AndAlso IsNumeric(txtSpessSup.Text) Then
            If txtSpessSup.Text <= 0 Then
                txtSpessSup.Text = "10"
            End If
        Else
            txtSpessSup.Text = "10"
        End If
        If txtSpessLatDestro.Text <> "" AndAlso IsNumeric(txtSpessLatDestro.Text) Then
            If txtSpessLatDestro.Text <= 0 Then
                txtSpessLatDestro.Text = "10"
            End If
        Else
            txtSpessLatDestro.Text = "10"
        End If
        If txtSpessLatSinistro.Text <> "" AndAlso IsNumeric(txtSpessLatSinistro.Text) Then
            If txtSpessLatSinistro.Text <= 0 Then
                txtSpessLatSinistro.Text = "10"
            End If
        Else
            txtSpessLatSinistro.Text = "10"
        End If


        ' Sopraluce and sottoluce fields get defaults only when their check box is checked. OrElse
        ' stops before the numeric comparison when the text is empty or non-numeric. For example,
        ' a checked sopraluce with height "0" becomes "30".
        If chkSopraluce.Checked AndAlso (txtAltezzaSopraluce.Text = "" OrElse Not IsNumeric(txtAltezzaSopraluce.Text) OrElse txtAltezzaSopraluce.Text <= 0) Then
            txtAltezzaSopraluce.Text = "30"
        End If
        If chkSottoluce.Checked AndAlso (txtAltezzaSottoluce.Text = "" OrElse Not IsNumeric(txtAltezzaSottoluce.Text) OrElse txtAltezzaSottoluce.Text <= 0) Then
            txtAltezzaSottoluce.Text = "30"
        End If
        If chkSopraluce.Checked AndAlso (txtSpessoreSopraluce.Text = "" OrElse Not IsNumeric(txtSpessoreSopraluce.Text) OrElse txtSpessoreSopraluce.Text <= 0) Then
            txtSpessoreSopraluce.Text = "2"
        End If
        If chkSottoluce.Checked AndAlso (txtSpessoreSottoluce.Text = "" OrElse Not IsNumeric(txtSpessoreSottoluce.Text) OrElse txtSpessoreSottoluce.Text <= 0) Then
            txtSpessoreSottoluce.Text = "2"
        End If
        If chkSopraluce.Checked AndAlso (txtLambdaSopraluce.Text = "" OrElse Not IsNumeric(txtLambdaSopraluce.Text) OrElse txtLambdaSopraluce.Text <= 0) Then
            ' The default 0.15 is written with the current culture's decimal separator, so
            ' IsNumeric and the <= comparison read it back as 0.15.
            txtLambdaSopraluce.Text = CStr(0.15)
        End If
        If chkSottoluce.Checked AndAlso (txtLambdaSottoluce.Text = "" OrElse Not IsNumeric(txtLambdaSottoluce.Text) OrElse txtLambdaSottoluce.Text <= 0) Then
            txtLambdaSottoluce.Text = CStr(0.15)
        End If


        Geometria_NascondiControlli()

        ' The area boxes get a 3D border only in the user-values mode. That is also the only mode
        ' in which their TextChanged handler recalculates.
        If cmbTipoGeometria.SelectedIndex = 12 Then
            txtAreaTelaio.BorderStyle = BorderStyle.Fixed3D
            txtAreaVetro.BorderStyle = BorderStyle.Fixed3D
            txtLunghSupVetrata.BorderStyle = BorderStyle.Fixed3D
            txtAreaTotale.BorderStyle = BorderStyle.Fixed3D
        Else
            txtAreaTelaio.BorderStyle = BorderStyle.None
            txtAreaVetro.BorderStyle = BorderStyle.None
            txtLunghSupVetrata.BorderStyle = BorderStyle.None
            txtAreaTotale.BorderStyle = BorderStyle.None

        End If

        ' This queues a repaint. The PictureGeometria Paint handler then redraws it through
        ' disegnaFinestra with the new values.
        PictureGeometria.Invalidate()

        mantieniValori = False

        ' IIf evaluates both branches and passes True only when the link label's Tag equals 1,
        ' which is the value cmbTipo sets for the first window.
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

    End Sub

    ''' <summary>
    ''' Returns early while another handler holds mantieniValori. Otherwise it raises the flag
    ''' itself around resetting non-positive heights to 30, then recalculates.
    ''' </summary>
    Private Sub cmbFormaSopraluce_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFormaSopraluce.SelectedIndexChanged
        On Error Resume Next

        If mantieniValori Then Exit Sub
        mantieniValori = True

        If txtAltezzaSopraluce.Text <= 0 Then txtAltezzaSopraluce.Text = "30"
        If txtAltezzaSottoluce.Text <= 0 Then txtAltezzaSottoluce.Text = "30"
        mantieniValori = False
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
    End Sub

    ''' <summary>
    ''' One handler serves the glass area, frame area and glass perimeter boxes. It recalculates
    ''' only for user-defined geometry (index 12).
    ''' </summary>
    Private Sub txtAreaTelaio_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAreaVetro.TextChanged, txtAreaTelaio.TextChanged, txtLunghSupVetrata.TextChanged
        On Error Resume Next

        If cmbTipoGeometria.SelectedIndex = 12 Then DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
    End Sub

    ''' <summary>
    ''' Recalculates on every change in the number of sides, without checking mantieniValori.
    ''' </summary>
    Private Sub txtNumLati_ValueChanged(sender As Object, e As EventArgs) Handles txtNumLati.ValueChanged
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
    End Sub

    ''' <summary>
    ''' The check-box state is written into siTrasm only when it comes from the user, not during a
    ''' load (mantieniValori). The limit panel, the check and the Uprima controls are still
    ''' refreshed in both cases.
    ''' </summary>
    Private Sub chkTrasmittanzaSerramento_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTrasmittanzaSerramento.CheckedChanged
        On Error Resume Next

        If istanzaFinestra Is Nothing Then Exit Sub

        If Not mantieniValori Then If Not istanzaFinestra Is Nothing Then istanzaFinestra.siTrasm = chkTrasmittanzaSerramento.Checked

        SistemaPannelloUlimite()
        AggiornaVerificaTrasmittanza()
        txtboxUprima.Enabled = chkTrasmittanzaSerramento.Checked
        LabelUprima.Enabled = chkTrasmittanzaSerramento.Checked
        LabelUprimaW.Enabled = chkTrasmittanzaSerramento.Checked


    End Sub

    ''' <summary>
    ''' This copies Enabled, not Checked. Enabling the check box therefore enables the Uprima box
    ''' even when the box is unchecked.
    ''' </summary>
    Private Sub chkTrasmittanzaSerramento_EnabledChanged(sender As Object, e As EventArgs) Handles chkTrasmittanzaSerramento.EnabledChanged
        txtboxUprima.Enabled = chkTrasmittanzaSerramento.Enabled
        LabelUprima.Enabled = chkTrasmittanzaSerramento.Enabled
        LabelUprimaW.Enabled = chkTrasmittanzaSerramento.Enabled
    End Sub

    ''' <summary>
    ''' Confirmation is asked only when the corrected Uw is not zero, meaning a result exists.
    ''' Answering No leaves the form as it is.
    ''' </summary>
    Private Sub btnNUOVO_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        On Error Resume Next

        Dim valoreU As Single = txtUw_corretta.TextBox.Value
        If valoreU <> 0 Then
            Dim risp As MsgBoxResult = MsgBox(My.Resources.Vuoi_abbandonare_la_finestra_c, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "TERMOLOG")
            If risp = MsgBoxResult.No Then Exit Sub
        End If

        ' An ID of zero marks the record as new. OK_Button then proposes a name and a code for it.
        IDStruttura = 0

        MostraFinestra()
        TabControl1.SelectedIndex = 0

        ' The glazing, spacer and frame values are recomputed for the same first or second window
        ' that the geometry calls use.
        istanzaFinestra.Calcola_g_gl_n(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1)
        istanzaFinestra.Calcola_Psi_g(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1)
        istanzaFinestra.Calcola_Uf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1)

        ' Clearing the modified flag and resetting the listener after the reset means the blank
        ' form does not count as having unsaved changes.
        pModificato = False
        dataListener.ResetListener()
        txtNome.Focus()


    End Sub

    Private Sub butElimina_Click(sender As Object, e As EventArgs) Handles butElimina.Click
        Elimina(True)
    End Sub


    ''' <summary>
    ''' Both radio buttons share this handler. Emissivity can only be chosen for treated glass, and
    ''' the gap resistance is recomputed on every change.
    ''' </summary>
    Private Sub RadioTrattateENon_CheckedChanged(sender As Object, e As EventArgs) Handles RadioTrattate.CheckedChanged, RadioNonTrattate.CheckedChanged
        On Error Resume Next
        cmbEmissivitaRs.Enabled = RadioTrattate.Checked
        DaFormAIstanza_e_Calcola_Rs()
    End Sub

    Private Sub cmbSpessoreIntercapedine_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSpessoreIntercapedine.SelectedIndexChanged
        DaFormAIstanza_e_Calcola_Rs()
    End Sub
    Private Sub cmbEmissivitaRs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEmissivitaRs.SelectedIndexChanged
        DaFormAIstanza_e_Calcola_Rs()
    End Sub

    Private Sub PictureGeometria_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureGeometria.Paint
        On Error Resume Next
        disegnaFinestra(e.Graphics, PictureGeometria)
    End Sub

    ''' <summary>
    ''' The Tag holds the cover image's file path. When it is empty, the window drawing is painted
    ''' in its place. The silver frame uses size minus 1 so its right and bottom edges fall inside
    ''' the client area. Resume Next is set only after the drawing call.
    ''' </summary>
    Private Sub pctImmagine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctImmagine.Paint

        If pctImmagine.Tag = "" Then disegnaFinestra(e.Graphics, pctImmagine)

        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, _
                                 pctImmagine.ClientSize.Width - 1, _
                                 pctImmagine.ClientSize.Height - 1)
    End Sub
    ''' <summary>
    ''' The schedule panel appears only for projects that are not certification-only and have either
    ''' of the two features enabled.
    ''' </summary>
    Private Sub frm_Finestra_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        On Error Resume Next

        If Not progettoCorrente.SoloCERTIFICAZIONE Then


            If TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoDiagnosi(True) OrElse TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) Then
                ExpandablePanelSchedule_Uso.Visible = True
            End If

        End If

        btnCopiaSupVetrata.Enabled = Not LavoroSuArchivio

        ' A duplicated or improved structure gets a suffix on its name and ID 0, so saving creates
        ' a new record instead of overwriting the source.
        If DevoDuplicare Then
            txtNome.Text &= My.Resources._DUPLICATA
            IDStruttura = 0
        ElseIf DevoMigliorare Then
            txtNome.Text &= " " & My.Resources._MIGLIORATA
            IDStruttura = 0
        End If

        txtNome.Focus()
        PictureGeometria.Refresh()

        ' Reset after the name suffix is added, so that suffix alone does not mark the form as
        ' modified.
        pModificato = False
        dataListener.ResetListener()

    End Sub

    ''' <summary>
    ''' Only a new record (ID 0) gets an automatic name and code. The name comes from the
    ''' general-options template and is then offered for editing in an InputBox. The code is filled
    ''' only when its box is empty.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        If IDStruttura = 0 Then
            If String.IsNullOrEmpty(txtNome.Text) Then
                txtNome.Text = CalcolaNome(TERMOLOG.Strumenti.Programma.opzioniGenerali.strutture.serramenti_nome)
                txtNome.Text = Trim(InputBox(My.Resources.Digita_il_nome_della_finestra, My.Resources.Nuovo, txtNome.Text))

            End If

            If txtCodice.Text = "" Then txtCodice.Text = calcolaCodice()
        End If
        Me.cmdRegistra.RaiseClick()

    End Sub

    ''' <summary>
    ''' Takes the existing codes from GetListaNomi on nomeDb and passes them, with the code template
    ''' from general options, to the shared overload.
    ''' </summary>
    Private Function calcolaCodice() As String
        On Error Resume Next
        Dim listoneCodici As List(Of String) = Nothing
        clCollezioneFinestre.GetListaNomi(nomeDb, False, Nothing, listoneCodici)
        Return calcolaCodice(TERMOLOG.Strumenti.Programma.opzioniGenerali.strutture.serramenti_codice, listoneCodici)
    End Function

    ''' <summary>
    ''' Fills the template's placeholders with the current width, height and direction. For example,
    ''' "F [l]x[h]" with width 100 and height 200 gives "F 100x200". String.Replace is
    ''' case-sensitive, so "[L]" is left as it is.
    ''' </summary>
    Public Function CalcolaNome(ByVal radice As String) As String
        Dim nomecalcolato As String = radice

        nomecalcolato = nomecalcolato.Replace("[l]", txtLarghezza.Text)
        nomecalcolato = nomecalcolato.Replace("[h]", txtAltezza.Text)
        nomecalcolato = nomecalcolato.Replace("[verso]", cmbDisperdeVerso.Text)

        Return nomecalcolato
    End Function

    ''' <summary>
    ''' The first placeholder found, checked in the order [n1] to [n4], is turned into [n] with that
    ''' many zero-padded digits; plain [n] keeps no padding. Numbers 1 to 10000 are then tried in
    ''' turn, and the first code not in the list is returned. For example, "W[n3]" with W001 and
    ''' W002 taken gives "W003". If every number is taken, the last candidate, "W10000", comes back.
    ''' </summary>
    Public Shared Function calcolaCodice(ByVal radice As String, ByVal listoneCodici As List(Of String)) As String
        On Error Resume Next

        Dim codice As String = String.Empty
        Dim formatter As String = "0"

        Select Case True
            Case radice.Contains("[n1]")
                radice = radice.Replace("[n1]", "[n]")
                formatter = "0"
            Case radice.Contains("[n2]")
                radice = radice.Replace("[n2]", "[n]")
                formatter = "00"
            Case radice.Contains("[n3]")
                radice = radice.Replace("[n3]", "[n]")
                formatter = "000"
            Case radice.Contains("[n4]")
                radice = radice.Replace("[n4]", "[n]")
                formatter = "0000"
        End Select

        For i As Integer = 1 To 10000
            codice = radice.Replace("[n]", i.ToString(formatter))
            If listoneCodici.Contains(codice) = False Then Return codice
        Next

        Return codice

    End Function


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub txtNome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged
        On Error Resume Next
        ' The title is rebuilt only when the name changes, with the single or double wording
        ' chosen from cmbTipo's index.
        Me.Text = My.Resources.Serramento + IIf(cmbTipo.SelectedIndex = 0, My.Resources.singolo, My.Resources.doppio) + txtNome.Text + My.Resources._verso1 + cmbDisperdeVerso.Text + "]"

    End Sub

    Private Sub Checkprf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checkprf.CheckedChanged
        On Error Resume Next
        ' A favourite gets a light green background. The flag is written to the instance only
        ' outside loads.
        Checkprf.BackColor = IIf(Checkprf.Checked, TERMOLOG.Strumenti.CostantiColori.VERDE_CHIARO, Color.Transparent)
        If istanzaFinestra Is Nothing Then Exit Sub
        If Not mantieniValori Then If Not istanzaFinestra Is Nothing Then istanzaFinestra.Preferito = Checkprf.Checked
    End Sub

    Private Sub btnColore_Click(sender As Object, e As EventArgs) Handles btnColore.Click
        On Error Resume Next
        ' The dialog opens on the button's current colour, and only OK applies the new choice.
        Using colorDialog = New ColorDialog
            colorDialog.Color = btnColore.BackColor
            If colorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                btnColore.BackColor = colorDialog.Color
            End If
        End Using

    End Sub

    Private Sub btnModifica_Copertina_Click(sender As Object, e As EventArgs) Handles btnModifica_Copertina.Click
        On Error Resume Next
        ' Opens the cover file with its associated program. The form is marked as modified whether
        ' or not the file exists.
        If IO.File.Exists(pctImmagine.Tag) Then
            Process.Start(pctImmagine.Tag)
        Else
            MsgBox(My.Resources.Il_file_richiesto_non_esiste0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If
        pModificato = True
    End Sub

    Private Sub btnEliminaCopertina_Click(sender As Object, e As EventArgs) Handles btnEliminaCopertina.Click
        ' Emptying the Tag makes pctImmagine_Paint draw the window geometry again instead of an
        ' image.
        pctImmagine.Tag = ""
        pctImmagine.Image = Nothing
        Immagine_Anteprima("")

        pModificato = True
    End Sub

    Private Sub btnNuova_copertina_Click(sender As Object, e As EventArgs) Handles btnNuova_copertina.Click
        ' The form is marked as modified even if no image is picked.
        Immagine_Chiedi()
        pModificato = True
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next

        ' Index 1 means a double window. Only then are the second-window controls and the
        ' resistance panels shown.
        Dim vis As Boolean = cmbTipo.SelectedIndex = 1

        ' Each change switches the geometry link back to first-window mode (Tag 1) and
        ' right-aligns it with a 5-pixel margin.
        LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1
        LinkLabelPrimoSecondo_GEOMETRIA.Text = DatiSecondoSerramentoLinkLabel
        LinkLabelPrimoSecondo_GEOMETRIA.Left = PanelPrimoSecondoGeometria.Width - LinkLabelPrimoSecondo_GEOMETRIA.Width - 5

        lblTitolo_GEOMETRIA.Text = PrimoSerramentoLabel

        LinkLabelPrimoSecondo_GEOMETRIA.Enabled = vis


        PanelRs.Visible = vis
        ExpPanelResistenzaTermica.Visible = vis

        lblTitolo_GEOMETRIA.Visible = vis
        LinkLabelPrimoSecondo_GEOMETRIA.Visible = vis

        ' A Tag of "A" stops the handler before the instance is changed or anything is
        ' recalculated.
        If cmbTipo.Tag = "A" Then Exit Sub

        If Not istanzaFinestra Is Nothing Then
            If Not mantieniValori Then
                istanzaFinestra.Doppio = cmbTipo.SelectedIndex = 1
            End If

            ' The gap resistance matters only for a double window, so it is recomputed only in
            ' that case, before U and the limit check are updated.
            If istanzaFinestra.Doppio Then
                DaFormAIstanza_e_Calcola_Rs()
            End If

            CalcoloU_AggiornaVerificaTrasmittanza()

        End If


    End Sub


    Private Sub cmbNomeOpaca_Vetro_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbNomeOpaca_Vetro.SelectedIndexChanged
        On Error Resume Next

        ' Entries starting with dashes are separators and are ignored.
        If cmbNomeOpaca_Vetro.Text.StartsWith("-----") Then Exit Sub

        ToolTip1.SetToolTip(cmbNomeOpaca_Vetro, cmbNomeOpaca_Vetro.Text)


        ' Ug is recalculated before the Tag guard, so it runs even when the automatic glass
        ' properties below are skipped.
        DaFormAIstanza_e_Calcola_Ug(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))


        If cmbNomeOpaca_Vetro.Tag <> "" Then Exit Sub

        ' Loads the selected glass by its description just to read the number of panes and whether
        ' it is low-emissivity; the object is then released.
        Dim vetro As New Opaca(progettoCorrente, foldertemp)
        vetro.fast = False
        vetro.RetrieveFromDescrizione(nomeDb, cmbNomeOpaca_Vetro.Text, False, Nothing)
        Dim nlastre As Integer = vetro.VETRO_numeroLastre()
        Dim bassoE As Boolean = vetro.VETRO_isBassoEmissivo()
        vetro = Nothing
        cmbProprieta_Vetro.SelectedIndex = 0
        ' Multi-pane glass picks property 0 or 1 depending on low-e, and single-pane glass picks
        ' 2.
        If nlastre > 1 Then
            cmbProprieta_Vetro.SelectedIndex = IIf(bassoE = False, 0, 1)
        Else
            cmbProprieta_Vetro.SelectedIndex = 2
        End If


        ' For a single window, the solar-transmittance class follows the panes and low-e: 1 pane
        ' gives 0, 2 panes give 1 or 2 (low-e), 3 panes give 3 or 4, and any other count gives 0.
        ' A double window always uses 5. For example, double low-e glass in a single window gives
        ' property 1 and solar index 2.
        If cmbTipo.SelectedIndex = 0 Then
            Select Case nlastre
                Case 1 : cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = 0
                Case 2
                    If bassoE Then
                        cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = 2
                    Else
                        cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = 1
                    End If
                Case 3
                    If bassoE Then
                        cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = 4
                    Else
                        cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = 3
                    End If
                Case Else
                    cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = 0
            End Select
        Else
            cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = 5
        End If
        aggiornaPVetro()

    End Sub


End Class
