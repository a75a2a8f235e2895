' Keeps the window-element editing form and its in-memory Finestra object (istanzaFinestra) in
' step, and drives saving, printing, duplication and creation from a template. Text and combo
' handlers write edited values into the instance unless mantieniValori is set, then rerun the
' transmittance or geometry calculations. On a tab change, the tab being left pushes its edits
' into the instance, and the tab being entered recomputes and shows its data for the first or
' second element, chosen by the Tag of LinkLabelPrimoSecondo_GEOMETRIA. NuovaDaTemplate(template,
' db) must run before NuovaDaTemplate(db), because the latter copies from istanzaFinestraTemplate.
Option Compare Text
Imports RensaTra
Imports RensaTra.Controlli
Imports TXTextControl
Imports TERMOLOG.Strumenti
Partial Public Class frm_Finestra
    Inherits LogicalForm

    ''' <summary>
    ''' Dirty flag for the form, set when the first/second element link is clicked. Printing forces
    ''' a save while it is True, and opening the dispersions tab puts it back to its earlier False
    ''' value.
    ''' </summary>
    Private pModificato As Boolean
    Public nomeDb As String
    ''' <summary>
    ''' Passed to every Finestra, Opaca and FinestraPerStampa object this form builds.
    ''' </summary>
    Private progettoCorrente As TERMOLOG.Archivi.clProgetto
    ''' <summary>
    ''' Zero means the element has not been stored yet: printing first asks for a save, and
    ''' NuovaDaTemplate shows the final view instead of writing to the database.
    ''' </summary>
    Public IDStruttura As Integer
    ''' <summary>
    ''' When False, expanding the transmittance panel resizes it to fit its contents.
    ''' </summary>
    Private LavoroSuArchivio As Boolean
    Private foldertemp As String
    ''' <summary>
    ''' Index of the tab shown before the current one. It is stored as a Byte from SelectedIndex,
    ''' and the next tab change uses it to push that tab's edits into the instance.
    ''' </summary>
    Private UltimoTabVisitato As Byte
    ''' <summary>
    ''' When True, the change handlers skip writing control values back into istanzaFinestra but
    ''' still rerun the verification, so values can be loaded into controls without overwriting the
    ''' instance.
    ''' </summary>
    Private mantieniValori As Boolean
    Public istanzaFinestra As TERMOLOG.Archivi.Elementi.Finestra
    ''' <summary>
    ''' Source object for NuovaDaTemplate(nomedb), set by the two-argument overload.
    ''' </summary>
    Public istanzaFinestraTemplate As TERMOLOG.Archivi.Elementi.Finestra

    Private Sub cmbDisperdeVerso_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDisperdeVerso.SelectedIndexChanged
        ' With On Error Resume Next, a failing statement is skipped and execution goes on with the
        ' next, so a conversion error here still lets the verification refresh run.
        On Error Resume Next

        If istanzaFinestra Is Nothing Then Exit Sub

        If mantieniValori = False Then
            istanzaFinestra.DisperdeVerso = cmbDisperdeVerso.Text
        End If

        AggiornaVerificaTrasmittanza()

    End Sub

    Private Sub cmbAnno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnno.SelectedIndexChanged
        On Error Resume Next

        AggiornaVerificaTrasmittanza()
    End Sub

    Private Sub cmbLimiti_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLimiti.SelectedIndexChanged
        On Error Resume Next
        ' The limits check runs before the transmittance verification, so the verification sees
        ' any adjustment it makes.
        Controllo_Comune_Limiti()
        AggiornaVerificaTrasmittanza()
    End Sub

    Private Sub ExpandablePanelTrasmittanza_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelTrasmittanza.ExpandedChanged
        If ExpandablePanelTrasmittanza.Expanded = True Then
            If LavoroSuArchivio = False Then
                ' Height is the title strip plus the bottom edge of the last checkbox plus a
                ' 10-pixel margin, e.g. 26 + 200 + 10 = 236. The height is set only when the panel
                ' expands.
                ExpandablePanelTrasmittanza.Height = ExpandablePanelTrasmittanza.TitleHeight + chkVerificaGgl.Bottom + 10
            End If
        End If
    End Sub

    Private Sub ExpPanelForma_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpPanelForma.ExpandedChanged, ExpPanelInfo.ExpandedChanged, ExpPanelSopraSotto.ExpandedChanged
        ' Expanding or collapsing these panels changes the layout, so the geometry drawing is
        ' repainted to match.
        PictureGeometria.Refresh()
    End Sub

    Private Sub ButRettangolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButValoriUtente.Click, ButTrapezioSimm.Click, ButTrapezio.Click, ButTriangolo.Click, ButPoligono.Click, ButOvale.Click, ButEllisse.Click, ButCerchio.Click, ButArcoTriangolare.Click, ButArcoSestoRibassato.Click, ButArcoSestoAcuto.Click, ButArcoATuttoSesto.Click, ButRettangolo.Click
        On Error Resume Next
        Dim tipo As Integer
        ' Each shape button's Tag holds its index in cmbTipoGeometria. The access is late bound,
        ' so a non-numeric Tag raises an error that is skipped, and the combo stays as it was.
        tipo = sender.tag
        cmbTipoGeometria.SelectedIndex = tipo

    End Sub

    Private Sub ButLucchetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLucchetto.Click
        ' The lock button keeps no state of its own; it only flips the checkbox that marks final
        ' values as user-entered.
        chkIndicatiDallUtente_ValoriFinali.Checked = Not chkIndicatiDallUtente_ValoriFinali.Checked
    End Sub

    Private Sub ButtonX4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLucchetto2A.Click, ButLucchetto2B.Click, ButLucchetto2C.Click
        ' The three lock buttons on the glass/frame tab share one checkbox, so clicking any of
        ' them flips the same setting.
        chkIndicatiDallUtente_VetroTelaio.Checked = Not chkIndicatiDallUtente_VetroTelaio.Checked
    End Sub

    Private Sub PanelDisegnoGeometria_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelDisegnoGeometria.Paint
        ' Width and height are reduced by one because GDI+ draws the rectangle's right and bottom
        ' edges at x + width and y + height, which would fall outside the panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelDisegnoGeometria.Width - 1, PanelDisegnoGeometria.Height - 1)
    End Sub

    Private Sub butStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStampa.Click
        On Error Resume Next

        If Strumenti.Programma.VersioneDEMO = True Then
            MsgBox(My.Resources.Nella_versione_dimostrativa_qu, MsgBoxStyle.Information, My.Resources.VERSIONE_DEMO)
            Exit Sub
        End If

        ' An element that has never been stored cannot be printed. Answering No or a failed save
        ' ends the print.
        If IDStruttura = 0 Then
            If MsgBox(My.Resources.Prima_di_stampare_è_necessario & vbCrLf & My.Resources.Vuoi_salvare_adesso, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                If Struttura_Registra() = False Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If

        ' Pending edits, whether flagged here or by the data listener, are saved first so the
        ' printout matches the form.
        If pModificato = True OrElse dataListener.IsDataChanged Then
            If Struttura_Registra() = False Then
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Cleared so that Err.Description in the failure message only reports errors raised while
        ' building the printout.
        Err.Clear()
        Dim s As New Archivi.Elementi.FinestraPerStampa(IDStruttura, nomeDb, progettoCorrente, False, foldertemp)
        s.stampa(Nothing)
        Dim fileFinale As String = s.NomeFileFinale
        s = Nothing
        ' Errors are swallowed, so the existence of the output file is the only test that the
        ' printout was produced.
        If Not System.IO.File.Exists(fileFinale) Then
            Me.Cursor = Cursors.Default
            MsgBox("Impossibile creare la stampa." & vbCrLf & Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)
            Exit Sub
        End If
        ' The generated file is loaded into an off-screen TextControl, given page numbers and
        ' saved back over itself, and the TextControl is disposed before the styling step reopens
        ' the same file.
        Dim txt As New TextControl
        txt.CreateControl()
        GestoreTxtControl.CaricaFile(txt, fileFinale, True)

        GestoreTxtControl.aggiungiNumeroDiPagina(txt)
        GestoreTxtControl.SalvaFile(txt, fileFinale)

        txt.Dispose()

        ' Styling runs on the already page-numbered file, and the file is then opened for the
        ' user.
        GestoreSyncfusion.ApplicaStile(fileFinale)

        Me.Cursor = Cursors.Default

        StampaGenerica.ApriFile(fileFinale, False, False)

    End Sub

    Private Sub cmdRegistra_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegistra.Click
        ' The form closes only when the save succeeds; on failure it stays open with the edits
        ' intact.
        If Struttura_Registra() = False Then
            Exit Sub
        End If
        Me.Close()

    End Sub

    Private Sub butDuplica_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butDuplica.Click
        Duplica("", "")
    End Sub

    Private Sub LinkLabelPrimoSecondo_GEOMETRIA_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPrimoSecondo_GEOMETRIA.LinkClicked

        On Error Resume Next
        pModificato = True

        ' b is True when the link label's Tag is 2, and it selects which element (first or second)
        ' of a double window the tab is switched to.
        Dim b As Boolean = CByte(LinkLabelPrimoSecondo_GEOMETRIA.Tag) = 2

        Select Case TabControl1.SelectedIndex
            Case 1
                ' On the geometry tab, the form's geometry is written into the element selected by
                ' Not b and recalculated.
                DaFormAIstanza_e_Calcola_Geometria(Not b)
            Case 2
                aggiornaIstanza_VETRO_TELAIO()
                'Aggiorniamo la forma del vetro-telaio e dei divisori (Pg, Vg e Uf, rispettivamente)

                If chkIndicatiDallUtente_VetroTelaio.Checked = False Then
                    ' Psi_g and Uf are recomputed for the element being shown only when the
                    ' glass/frame values are not user-entered.
                    istanzaFinestra.Calcola_Psi_g(b)
                    istanzaFinestra.Calcola_Uf(b)
                End If
                'mostra solo il Num-Den Uf, g e Psi del controllo sopra a cui si vuole passare ( b)
                mostraDati_VETRO_TELAIO(b)

            Case 3 'TabPageCoeffTrasmSolare
                aggiornaIstanza_COEFF_TRASM_SOLARE()
                If b = True Then
                    ' A g_gl_n of -1 is treated as not yet computed, so the solar coefficient is
                    ' calculated only for an element that lacks it.
                    If istanzaFinestra.primoCoeffTrasmSolare.g_gl_n = -1 Then
                        istanzaFinestra.Calcola_g_gl_n(b)
                    End If
                Else
                    If istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n = -1 Then
                        istanzaFinestra.Calcola_g_gl_n(b)
                    End If
                End If
                mostraDati_COEFF_TRASM_SOLARE(b)

        End Select

        ' Geometry is shown for the chosen element on every tab, then the drawing is repainted.
        mostraDati_GEOMETRIA(b)

        PictureGeometria.Refresh()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        On Error Resume Next

        ' Lets pending window messages run before the previous tab's controls are read.
        Application.DoEvents()

        Select Case UltimoTabVisitato
            Case 1
                aggiornaIstanza_GEOMETRIA(False)
            Case 2
                aggiornaIstanza_VETRO_TELAIO()
            Case 3
                aggiornaIstanza_COEFF_TRASM_SOLARE()
            ' Leaving the documents tab stores its document list under this element's ID and
            ' database.
            Case 6
                If CtrDocs1 Is Nothing = False Then
                    CtrDocs1.NomeDB = nomeDb
                    CtrDocs1.Elemento = Archivi.Elementi.Documenti.E_ELEMENTO.E_FINESTRE
                    CtrDocs1.IdElemento = IDStruttura
                    CtrDocs1.Registra()
                End If
        End Select

        ' b is True when the link label's Tag is 1, so the tab being entered shows the element the
        ' Tag currently indicates.
        Dim b As Boolean = LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1

        ' The listener is paused while values are recomputed and shown, so filling the controls is
        ' not seen as a user edit. It is turned back on below.
        dataListener.SospendiListener()

        Select Case TabControl1.SelectedIndex
            Case 2 'TabPageVetroTelaio
                If chkIndicatiDallUtente_VetroTelaio.Checked = False Then
                    istanzaFinestra.Calcola_Psi_g(b)
                    istanzaFinestra.Calcola_Uf(b)

                End If
                'mostra solo il Num-Den Uf, g e Psi del controllo sopra a cui si vuole passare ( b)
                mostraDati_VETRO_TELAIO(b)

            Case 3 'TabPageCoeffTrasmSolare
                ' The solar coefficient is computed only when its field is empty, which keeps a
                ' value already shown.
                If txtg_gl_n.Text = "" Then
                    istanzaFinestra.Calcola_g_gl_n(b)
                End If

                mostraDati_COEFF_TRASM_SOLARE(b)

        End Select
        dataListener.AttivaListener()

        UltimoTabVisitato = TabControl1.SelectedIndex

        ' The window title joins the type word (single for combo index 0, double otherwise), the
        ' name and the dispersion direction, and ends with "]".
        Me.Text = My.Resources.Serramento + IIf(cmbTipo.SelectedIndex = 0, My.Resources.singolo, My.Resources.doppio) + txtNome.Text + My.Resources._verso1 + cmbDisperdeVerso.Text + "]"
        ' The first/second switch panel is shown only for a double window (combo index 1).
        PanelPrimoSecondoGeometria.Visible = cmbTipo.SelectedIndex = 1
        Select Case TabControl1.SelectedIndex
            Case 0  'adTabGenerale
                txtNome.Focus()
            Case 1  'adTabGeometria
                Geometria_NascondiControlli()
                txtLarghezza.Focus()
                ' One drawing panel is moved between the geometry, glass/frame, solar and
                ' dispersions tabs, so the same drawing appears on each.
                PanelDisegnoGeometria.Parent = PanelDrawGeometria
            Case 2  'adTabGeometria+1
                PanelDisegnoGeometria.Parent = PanelDrawVetroTelaio
            Case 3  'adTabGeometria+2

                PanelDisegnoGeometria.Parent = PanelDrawApporti
            Case 4  'adTabGeometria+3

        End Select
        If TabControl1.SelectedTab Is TabPageDispersioniAssociate Then
            PanelPrimoSecondoGeometria.Visible = False
            ' Opening this tab recalculates geometry, which may set the dirty flag. The earlier
            ' value is kept so that only viewing the tab does not mark the form as changed.
            Dim flagmod As Boolean = pModificato
            DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
            Interfaccia_CreaAssociazioni()

            ctrFinestreAssociazioni1.nomeDB = nomeDb
            ctrFinestreAssociazioni1.istanzaFinestra = istanzaFinestra
            ctrFinestreAssociazioni1.MostraAssociazioni()


            PanelDisegnoGeometria.Parent = PanelDrawDispersioni
            PanelDrawDispersioni.BringToFront()

            If flagmod = False Then
                pModificato = False
            End If


        End If

        If TabControl1.SelectedTab Is TabPageSchedule Then

            Schedule_MostraTutti()
            Application.DoEvents()
            If lstSchedule.Items.Count > 0 Then
                lstSchedule.Items(0).Selected = True
            End If

            ' The shading panel stays enabled unless both "none" boxes are checked. The Tau panel
            ' depends only on mobile shading, and the Uw panel only on closures.
            ExpandablePanelSchedule_Schermature.Enabled = (Not chkSenzaSchermatureMobili.Checked OrElse Not chkSenzaChiusureOscuranti.Checked)
            PanelSchedule_Tau.Enabled = Not chkSenzaSchermatureMobili.Checked
            PanelSchedule_Uw.Visible = Not Me.chkSenzaChiusureOscuranti.Checked
        Else
            ' The schedule is saved on every tab change that does not land on the schedule tab,
            ' including moves between unrelated tabs.
            Schedule_Salva()
        End If

        If TabControl1.SelectedTab Is TabPageDocumenti Then
            Interfaccia_CreaDocumentiAssociati()
            CtrDocs1.Mostra(IDStruttura, nomeDb, Archivi.Elementi.Documenti.E_ELEMENTO.E_FINESTRE)
        End If

        If TabControl1.SelectedTab Is TabPageEstivo Then
            ' The summer control is built on demand, then receives the current instance before it
            ' loads.
            Interfaccia_CreaEstivo()

            ctrFinestreEstivo1.istanzaFinestra = istanzaFinestra
            ctrFinestreEstivo1.New_Load()
        End If


    End Sub

    Private Sub txtEpsilon_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEpsilon.TextChanged
        On Error Resume Next

        If istanzaFinestra Is Nothing Then Exit Sub
        If mantieniValori = False Then
            ' The text is converted implicitly; an invalid number raises an error that is skipped,
            ' leaving Epsilon as it was.
            istanzaFinestra.Epsilon = txtEpsilon.Text
        End If

        CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub

    Private Sub txtSpessInf_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpessInf.LostFocus, txtSpessSup.LostFocus, txtSpessLatDestro.LostFocus, txtSpessLatSinistro.LostFocus
        On Error Resume Next
        ' If a value does not convert, the assignment is skipped and the variable keeps its
        ' default of 0, so empty or invalid text counts as zero.
        Dim SpessInf As Single = txtSpessInf.Text
        Dim SpessSup As Single = txtSpessSup.Text
        Dim SpessLatDestro As Single = txtSpessLatDestro.Text
        Dim SpessLatSinistro As Single = txtSpessLatSinistro.Text
        ' Each rule fires when exactly three of the four sides are zero and copies the fourth to
        ' them, e.g. Inf = 5 with the others 0 sets all four to 5. Every test uses the values read
        ' above, not the text just written. Each write also raises the geometry TextChanged
        ' handler.
        If SpessSup = 0 And SpessLatDestro = 0 And SpessLatSinistro = 0 Then
            txtSpessSup.Text = txtSpessInf.Text
            txtSpessLatDestro.Text = txtSpessInf.Text
            txtSpessLatSinistro.Text = txtSpessInf.Text
        End If

        If SpessInf = 0 And SpessLatDestro = 0 And SpessLatSinistro = 0 Then
            txtSpessInf.Text = txtSpessSup.Text
            txtSpessLatDestro.Text = txtSpessSup.Text
            txtSpessLatSinistro.Text = txtSpessSup.Text
        End If
        If SpessInf = 0 And SpessSup = 0 And SpessLatDestro = 0 Then
            txtSpessInf.Text = txtSpessLatSinistro.Text
            txtSpessLatDestro.Text = txtSpessLatSinistro.Text
            txtSpessSup.Text = txtSpessLatSinistro.Text
        End If
        If SpessInf = 0 And SpessSup = 0 And SpessLatSinistro = 0 Then
            txtSpessInf.Text = txtSpessLatDestro.Text
            txtSpessLatSinistro.Text = txtSpessLatDestro.Text
            txtSpessSup.Text = txtSpessLatDestro.Text
        End If


    End Sub

    Private Sub GEOMETRIA_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLarghezza.TextChanged, txtSpessSup.TextChanged, txtSpessLatSinistro.TextChanged, txtSpessLatDestro.TextChanged, txtSpessInf.TextChanged, txtSpessDivVert.TextChanged, txtSpessDivOrizz.TextChanged, txtAltezza.TextChanged, txtAltezza2.TextChanged, txtLarghezza2.TextChanged, txtAltezzaSottoluce.TextChanged, txtAltezzaSopraluce.TextChanged, txtLambdaSottoluce.TextChanged, txtLambdaSopraluce.TextChanged, txtSpessoreSopraluce.TextChanged, txtSpessoreSottoluce.TextChanged, txtProfonditaTelaio.TextChanged

        On Error Resume Next


        ' Every geometry field edit recalculates at once, for the first element when the Tag is 1
        ' and for the second otherwise. IIf returns an Object that is converted to Boolean.
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

    End Sub

    Private Sub PanelVerifiche_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelVerifiche.Paint
        DisegnaVerifiche(e.Graphics)
    End Sub

    Public Sub NuovaDaTemplate(ByVal nomedb As String)
        On Error Resume Next

        ' An existing instance is reused and only overwritten field by field; a new one is created
        ' only when none exists.
        If istanzaFinestra Is Nothing Then
            istanzaFinestra = New Termolog.Archivi.Elementi.Finestra(nomedb, progettoCorrente, foldertemp)
        End If


        ' Only the first element's geometry, glass, frame and solar data are copied, along with
        ' the shared properties. If istanzaFinestraTemplate is Nothing, each copy fails, is
        ' skipped, and leaves the target unchanged.
        With istanzaFinestra
            .primoGeometria.SpessDivOrizz = istanzaFinestraTemplate.primoGeometria.SpessDivOrizz
            .primoGeometria.SpessDivVert = istanzaFinestraTemplate.primoGeometria.SpessDivVert
            .primoGeometria.SpessInf = istanzaFinestraTemplate.primoGeometria.SpessInf
            .primoGeometria.SpessLatDestro = istanzaFinestraTemplate.primoGeometria.SpessLatDestro
            .primoGeometria.SpessLatSinistro = istanzaFinestraTemplate.primoGeometria.SpessLatSinistro
            .primoGeometria.SpessoreSopraluce = istanzaFinestraTemplate.primoGeometria.SpessoreSopraluce
            .primoGeometria.SpessoreSottoluce = istanzaFinestraTemplate.primoGeometria.SpessoreSottoluce
            .primoGeometria.SpessSup = istanzaFinestraTemplate.primoGeometria.SpessSup
            .primoGeometria.Tipo = istanzaFinestraTemplate.primoGeometria.Tipo
            .primoGeometria.AltezzaSopraluce = istanzaFinestraTemplate.primoGeometria.AltezzaSopraluce
            .primoGeometria.AltezzaSottoluce = istanzaFinestraTemplate.primoGeometria.AltezzaSottoluce
            .primoGeometria.formaSopraluce = istanzaFinestraTemplate.primoGeometria.formaSopraluce
            .primoGeometria.LambdaSopraluce = istanzaFinestraTemplate.primoGeometria.LambdaSopraluce
            .primoGeometria.LambdaSottoluce = istanzaFinestraTemplate.primoGeometria.LambdaSottoluce
            .primoVetro.indexProprieta = istanzaFinestraTemplate.primoVetro.indexProprieta
            .primoVetro.indexMaterialeTelaio = istanzaFinestraTemplate.primoVetro.indexMaterialeTelaio
            .primoVetro.indexDistanziatore = istanzaFinestraTemplate.primoVetro.indexDistanziatore
            .primoVetro.NomeOpaca_Vetro = istanzaFinestraTemplate.primoVetro.NomeOpaca_Vetro
            .primoTelaio.UNI_10077 = istanzaFinestraTemplate.primoTelaio.UNI_10077
            .primoTelaio.indexMateriale = istanzaFinestraTemplate.primoTelaio.indexMateriale
            .primoTelaio.indexTipo = istanzaFinestraTemplate.primoTelaio.indexTipo
            .primoTelaio.Spessore = istanzaFinestraTemplate.primoTelaio.Spessore
            .primoTelaio.UNI_10077 = istanzaFinestraTemplate.primoTelaio.UNI_10077
            .primoTelaio.UNI_10077 = istanzaFinestraTemplate.primoTelaio.UNI_10077
            .primoCoeffTrasmSolare.indexTipoVetro = istanzaFinestraTemplate.primoCoeffTrasmSolare.indexTipoVetro
            .primoCoeffTrasmSolare.g_gl_n = istanzaFinestraTemplate.primoCoeffTrasmSolare.g_gl_n
            '*************verificaggl
            .DR = istanzaFinestraTemplate.DR
            .TipoTapparella = istanzaFinestraTemplate.TipoTapparella
            .Permeabilita = istanzaFinestraTemplate.Permeabilita
            .Fshut = istanzaFinestraTemplate.Fshut
            .Epsilon = istanzaFinestraTemplate.Epsilon
            .Preferito = istanzaFinestraTemplate.Preferito
            .Percorso = istanzaFinestraTemplate.Percorso
            .Uso_AltezzaAreaApribile = istanzaFinestraTemplate.Uso_AltezzaAreaApribile
            .Uso_OreGiornoApertura = istanzaFinestraTemplate.Uso_OreGiornoApertura
            .Uso_PercentualeAreaCalcolo = istanzaFinestraTemplate.Uso_PercentualeAreaCalcolo
            .boolNessunaSchermaturaMobile = istanzaFinestraTemplate.boolNessunaSchermaturaMobile
            .cmbTipoSchermaturaSolare = istanzaFinestraTemplate.cmbTipoSchermaturaSolare
            '***finestraestivo
            .boolNessunaSchermaturaMobile = istanzaFinestraTemplate.boolNessunaSchermaturaMobile
            .testoSchermatureMobili = istanzaFinestraTemplate.testoSchermatureMobili
            .ggl_sh_b = istanzaFinestraTemplate.ggl_sh_b
            .ggl_sh_d = istanzaFinestraTemplate.ggl_sh_d
            .ggl_sh_su_ggl = istanzaFinestraTemplate.ggl_sh_su_ggl
            .UPrima = istanzaFinestraTemplate.UPrima
            .indiceRivestimentoVetro = istanzaFinestraTemplate.indiceRivestimentoVetro
            .P_Vetro = istanzaFinestraTemplate.P_Vetro

            .hre = istanzaFinestraTemplate.hre
            .hri = istanzaFinestraTemplate.hri
            .hce = istanzaFinestraTemplate.hce
            .hci = istanzaFinestraTemplate.hci

            .TrasmTau = istanzaFinestraTemplate.TrasmTau
            .siTrasm = istanzaFinestraTemplate.siTrasm
            .Riciclata = istanzaFinestraTemplate.Riciclata
            .TelaioRinnovabile = istanzaFinestraTemplate.TelaioRinnovabile
            .Computo_RoTelaio = istanzaFinestraTemplate.Computo_RoTelaio
            .Riciclo = istanzaFinestraTemplate.Riciclo
            .Riciclabile = istanzaFinestraTemplate.Riciclabile
            .siDisCAM = istanzaFinestraTemplate.siDisCAM


            ' Cavity thickness, emissivity and the treatment option are copied only from a double
            ' template. Doppio itself is copied further down.
            If istanzaFinestraTemplate.Doppio = True Then
                .cmbSpessoreIntercapedine = istanzaFinestraTemplate.cmbSpessoreIntercapedine
                .cmbEmissivitaRs = istanzaFinestraTemplate.cmbEmissivitaRs
                .RadioNonTrattate = istanzaFinestraTemplate.RadioNonTrattate
            End If
            .ClassePermeabilita = istanzaFinestraTemplate.ClassePermeabilita

            .StrutturaOggettoIntervento = istanzaFinestraTemplate.StrutturaOggettoIntervento


            .Doppio = istanzaFinestraTemplate.Doppio
            .Finestre_Associazioni = istanzaFinestraTemplate.Finestre_Associazioni

        End With
        ' A stored element (ID above zero) is written to the database before it is redisplayed.
        ' Otherwise the final view is shown without saving.
        If IDStruttura > 0 Then
            istanzaFinestra.writeOnDB(nomedb, False, False, False, Nothing)
            MostraFinestra()
        Else
            MostraFinestraFinale()
        End If


    End Sub

    Public Sub NuovaDaTemplate(ByVal finestraTemplate As TERMOLOG.Archivi.Elementi.Finestra, ByVal nomedb As String)
        ' Only records the template. The copy happens in the single-argument overload, which must
        ' be called afterwards.
        istanzaFinestraTemplate = finestraTemplate


    End Sub

    Private Sub aggiornaPVetro()
        ' With user-entered glass/frame values the pane count is fixed at 2. Otherwise it comes
        ' from the Opaca found by the glass name of the second element for a double window, or of
        ' the first element for a single one.
        If istanzaFinestra.IndicatiDallUtenteVetroTelaio = True Then
            nudLastreVetro.Value = 2
        Else
            Dim pvetro As New Archivi.Elementi.Opaca(progettoCorrente, foldertemp)
            If istanzaFinestra.Doppio = True Then
                pvetro.RetrieveFromDescrizione(nomeDb, istanzaFinestra.secondoVetro.NomeOpaca_Vetro, False, Nothing)
            Else
                pvetro.RetrieveFromDescrizione(nomeDb, istanzaFinestra.primoVetro.NomeOpaca_Vetro, False, Nothing)
            End If
            nudLastreVetro.Value = pvetro.VETRO_numeroLastre()
        End If
    End Sub

    Private Sub VisualizzaRispetto_Abilitazione()
        On Error Resume Next

        ' The CAM computation panel is visible only when the licence cache reports the feature as
        ' enabled.
        ExpandablePanelComputoCAM.Visible = AbilitazioneCache.Cache.AbilitatoCerOPro(True)
    End Sub
End Class
