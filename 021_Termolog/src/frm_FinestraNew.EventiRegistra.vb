' Event handlers and helpers for the window-element editing form, all working on the shared
' istanzaFinestra instance. Combo and text-box changes copy form values into that instance and
' rerun its calculations and the transmittance check; mantieniValori suppresses some of those
' writes, and primoSecondo selects which frame of a double window is edited. Saving goes through
' Struttura_Registra, which printing also calls before it builds the PDF, adds page numbers,
' styles it and opens it. Template creation needs the overload taking a Finestra to store the
' template before the overload taking only the database name copies it.
Option Compare Text

Imports devDept.Eyeshot.Templates
Imports RensaTra.Controlli
Imports Syncfusion.WinForms.Controls
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.Schermatura
Imports TXTextControl
Imports TERMOLOG.Archivi.Listini
Imports TERMOLOG.Strumenti
Imports Syncfusion.Drawing
Imports Syncfusion.Shared

Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Lines starting with "-----" are skipped as separators. The Ug calculation always runs, but
    ''' proposing glass property and solar-coefficient indexes only happens when the combo's Tag is
    ''' empty. A Tag left as Nothing compares equal to "" here, so it does not stop the method.
    ''' Under On Error Resume Next, if reading the glazing fails, lastre stays 0: the single-pane
    ''' branch picks property index 2 and the coefficient falls to index 0.
    ''' </summary>
    Private Sub cmbNomeOpaca_Vetro_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbNomeOpaca_Vetro.SelectedIndexChanged
        On Error Resume Next
        If cmbNomeOpaca_Vetro.Text.StartsWith("-----") Then
            Exit Sub
        End If

        ToolTip1.SetToolTip(cmbNomeOpaca_Vetro, cmbNomeOpaca_Vetro.Text)

        DaFormAIstanza_e_Calcola_Ug(primoSecondo)

        If cmbNomeOpaca_Vetro.Tag <> "" Then Exit Sub

        Dim op As New Archivi.Elementi.Opaca(progettoCorrente, foldertemp)
        op.fast = False

        ' The opaque element is loaded only to read its pane count and low-emissivity flag, then
        ' released.
        op.RetrieveFromDescrizione(nomeDb, cmbNomeOpaca_Vetro.Text, False, Nothing)
        Dim lastre As Integer = op.VETRO_numeroLastre()
        Dim isBassoEmissivo As Boolean = op.VETRO_isBassoEmissivo
        op = Nothing

        'PROPRIETA VETRO
        cmbProprieta_Vetro.SelectedIndex = 0
        ' Several panes give 0 for normal glass or 1 for low-emissive glass; one pane, or zero
        ' when the lookup failed, gives 2.
        If lastre > 1 Then
            cmbProprieta_Vetro.SelectedIndex = IIf(isBassoEmissivo = False, 0, 1)
        Else
            cmbProprieta_Vetro.SelectedIndex = 2
        End If

        'TIPO COEFF SOLARE
        If cmbTipo.SelectedIndex = 0 Then
            Select Case lastre
                Case 1
                    cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = 0
                Case 2
                    If isBassoEmissivo Then
                        cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = 2
                    Else
                        cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = 1
                    End If
                Case 3
                    If isBassoEmissivo Then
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

        ' Refreshes the pane-count spinner from the glass now stored in the instance.
        aggiornaPVetro()
    End Sub


    ''' <summary>
    ''' The direction is written to the instance only while mantieniValori is False, but the
    ''' transmittance check is refreshed either way.
    ''' </summary>
    Private Sub cmbDisperdeVerso_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDisperdeVerso.SelectedIndexChanged
        On Error Resume Next
        If istanzaFinestra Is Nothing Then Exit Sub
        If Not mantieniValori Then istanzaFinestra.DisperdeVerso = cmbDisperdeVerso.Text
        AggiornaVerificaTrasmittanza()
    End Sub

    Private Sub cmbAnno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnno.SelectedIndexChanged
        On Error Resume Next
        AggiornaVerificaTrasmittanza()
    End Sub



    ''' <summary>
    ''' Controllo_Comune_Limiti runs first, so the check that follows uses the limits it has just
    ''' processed.
    ''' </summary>
    Private Sub cmbLimiti_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLimiti.SelectedIndexChanged
        On Error Resume Next
        Controllo_Comune_Limiti()
        AggiornaVerificaTrasmittanza()
    End Sub

    ''' <summary>
    ''' Repaints the geometry drawing whenever the info panel expands or collapses.
    ''' </summary>
    Private Sub ExpPanelForma_ExpandedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpPanelInfo.ExpandedChanged
        PictureGeometria.Refresh()
    End Sub

    ''' <summary>
    ''' One handler serves the thirteen shape buttons: each button's Tag holds the index to select
    ''' in cmbTipoGeometria. If a Tag cannot be converted to Integer, the error is skipped, idx
    ''' keeps 0 and the first geometry type is selected.
    ''' </summary>
    Private Sub ButRettangolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButRettangolo.Click, ButTrapezioSimm.Click, ButTrapezio.Click, ButTriangolo.Click, ButPoligono.Click, ButValoriUtente.Click, ButEllisse.Click, ButOvale.Click, ButCerchio.Click, ButArcoTriangolare.Click, ButArcoSestoRibassato.Click, ButArcoATuttoSesto.Click, ButArcoSestoAcuto.Click
        On Error Resume Next
        With sender
            Dim idx As Integer = .tag
            cmbTipoGeometria.SelectedIndex = idx
        End With
    End Sub

    Private Sub ButLucchetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLucchetto.Click
        chkIndicatiDallUtente_ValoriFinali.Checked = Not chkIndicatiDallUtente_ValoriFinali.Checked
    End Sub

    ''' <summary>
    ''' All three lock buttons toggle the same user-values checkbox for glass and frame.
    ''' </summary>
    Private Sub ButtonX4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButLucchetto2C.Click, ButLucchetto2A.Click, ButLucchetto2B.Click
        chkIndicatiDallUtente_VetroTelaio.Checked = Not chkIndicatiDallUtente_VetroTelaio.Checked
    End Sub

    Private Sub PanelDisegnoGeometria_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelDisegnoGeometria.Paint, PanelDatiGeometria.Paint, PanelDatiVetroTelaio.Paint
        ' Subtracting 1 from width and height keeps the right and bottom edges of the one-pixel
        ' border inside the panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, sender.Width - 1, sender.Height - 1)
    End Sub

#Region "Stampa"
    ''' <summary>
    ''' Demo builds stop here. A structure that was never saved (IDStruttura 0) must be saved first:
    ''' answering No, or a failed save, aborts. Any pending change is saved too, so the printout
    ''' matches what the form shows.
    ''' </summary>
    Private Sub butStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStampa.Click
        On Error Resume Next
        If Programma.VersioneDEMO Then
            With New LogicalMsgBox(My.Resources.Nella_versione_dimostrativa_qu, 0)
                .SoloOk()
                .ShowDialog(Me)
            End With

            Exit Sub
        End If

        If IDStruttura = 0 Then
            With New LogicalMsgBox(My.Resources.Prima_di_stampare_è_necessario & vbCrLf & My.Resources.Vuoi_salvare_adesso, 0)
                If .ShowDialog() = Windows.Forms.DialogResult.Yes Then
                    If Struttura_Registra() = False Then
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End With
        End If
        ' A new structure saved just above can still meet this condition and be saved a second
        ' time.
        If pModificato OrElse dataListener.IsDataChanged Then
            If Struttura_Registra() = False Then
                Exit Sub
            End If
        End If
        Cursor = Windows.Forms.Cursors.WaitCursor
        ' Clearing Err here means the description shown on failure comes only from the printing
        ' steps, as On Error Resume Next lets them fail silently.
        Err.Clear()
        Dim obj As New Archivi.Elementi.FinestraPerStampa(IDStruttura, nomeDb, progettoCorrente, False, foldertemp)
        obj.stampa(Nothing)

        Dim nomefilepdf As String = obj.NomeFileFinale
        obj = Nothing
        ' A missing output file is the only failure test. The message can carry an empty detail if
        ' nothing raised an error.
        If Not System.IO.File.Exists(nomefilepdf) Then
            MostraErroreStampa(Err.Description)
            Exit Sub
        End If

        ' A TextControl is created off-screen only to reopen the PDF, stamp page numbers and save
        ' it back over the same file before the style is applied.
        Dim textCtrl As New TXTextControl.TextControl()
        textCtrl.CreateControl()
        GestoreTxtControl.CaricaFile(textCtrl, nomefilepdf, True)
        GestoreTxtControl.aggiungiNumeroDiPagina(textCtrl)
        GestoreTxtControl.SalvaFile(textCtrl, nomefilepdf)
        textCtrl.Dispose()
        GestoreSyncfusion.ApplicaStile(nomefilepdf)
        Cursor = Windows.Forms.Cursors.Default

        StampaGenerica.ApriFile(nomefilepdf, False, False)
    End Sub

    ''' <summary>
    ''' Restores the normal cursor before the message, because the print path set the wait cursor.
    ''' </summary>
    Private Sub MostraErroreStampa(ByVal dettaglio As String)
        Cursor = Windows.Forms.Cursors.Default
        With New LogicalMsgBox("Impossibile creare la stampa." & vbCrLf & dettaglio, 0)
            .SoloOk()
            .ShowDialog(Me)
        End With
    End Sub
#End Region

    Private Sub cmdRegistra_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegistra.Click
        ' The form closes only when saving succeeds, so a failed save leaves the user's edits on
        ' screen.
        If Struttura_Registra() Then Me.Close()
    End Sub

    Private Sub butDuplica_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butDuplica.Click
        Duplica("", "")

    End Sub

    ''' <summary>
    ''' Switches the display between the first (primo True) and second frame of a double window.
    ''' Select Case True runs only the first tab whose Tag evaluates to True. On the geometry tab
    ''' the form values go to the frame being left (Not primo). Whichever tab is active, the
    ''' geometry of the requested frame is always shown and redrawn at the end.
    ''' </summary>
    Private Sub cambiaSerramento(ByVal primo As Boolean)
        On Error Resume Next
        pModificato = True
        Select Case True
            Case btnTabGeometria.Tag
                DaFormAIstanza_e_Calcola_Geometria(Not primo)
            Case btnTabVetroScherm.Tag
                aggiornaIstanza_VETRO_TELAIO()

                'VETRO E TELAIO
                If Not chkIndicatiDallUtente_VetroTelaio.Checked = True Then
                    istanzaFinestra.Calcola_Psi_g(primo)
                    istanzaFinestra.Calcola_Uf(primo)
                End If
                mostraDati_VETRO_TELAIO(primo)

                'COEFF TRAS SOLARE
                aggiornaIstanza_COEFF_TRASM_SOLARE()

                'TAU
                If primo Then
                    ' A g_gl_n of -1 triggers a calculation, so a value already present for that
                    ' frame is kept.
                    If istanzaFinestra.primoCoeffTrasmSolare.g_gl_n = -1 Then
                        istanzaFinestra.Calcola_g_gl_n(primo)
                    End If
                Else
                    If istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n = -1 Then
                        istanzaFinestra.Calcola_g_gl_n(primo)
                    End If
                End If
                mostraDati_COEFF_TRASM_SOLARE(primo)

                ' The title names which frame is shown only when the window is double.
                If istanzaFinestra.Doppio Then
                    If primo Then
                        lblTitoloVetroTelaio.Text = "Vetro e telaio - Primo serramento"
                    Else
                        lblTitoloVetroTelaio.Text = "Vetro e telaio - Secondo serramento"
                    End If
                Else
                    lblTitoloVetroTelaio.Text = "Vetro e telaio"
                End If

        End Select

        'REFRESH DEL DISEGNO
        mostraDati_GEOMETRIA(primo)
        PictureGeometria.Refresh()
    End Sub

    Private Sub txtEpsilon_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEpsilon.TextChanged
        On Error Resume Next
        If istanzaFinestra Is Nothing Then Exit Sub
        ' Non-numeric text makes CDbl fail: Epsilon keeps its previous value, yet U and the check
        ' are still recalculated.
        If Not mantieniValori Then istanzaFinestra.Epsilon = CDbl(txtEpsilon.Text)
        CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub

    Private Sub txtSpessInf_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtSpessSup.LostFocus, txtSpessInf.LostFocus, txtSpessLatSinistro.LostFocus, txtSpessLatDestro.LostFocus
        On Error Resume Next
        ' Values are read once, so every test below sees the thicknesses as they were before this
        ' handler changed anything. Text that CSng cannot convert, an empty box for example,
        ' leaves the variable at 0 and counts as zero.
        Dim valInf As Single = CSng(txtSpessInf.Text)
        Dim valSup As Single = CSng(txtSpessSup.Text)
        Dim valLatSx As Single = CSng(txtSpessLatDestro.Text)
        Dim valLatDx As Single = CSng(txtSpessLatSinistro.Text)

        ' When exactly one side is non-zero, its thickness is copied to the other three: lower 60
        ' and the rest empty gives 60 on all four sides. Each assignment also fires
        ' GEOMETRIA_TextChanged, which recalculates the geometry.
        If valSup = 0 And valLatSx = 0 And valLatDx = 0 Then
            txtSpessSup.Text = txtSpessInf.Text
            txtSpessLatDestro.Text = txtSpessInf.Text
            txtSpessLatSinistro.Text = txtSpessInf.Text
        End If

        ' Only the upper side is set: it is copied to the lower, right and left sides.
        If valInf = 0 And valLatSx = 0 And valLatDx = 0 Then
            txtSpessInf.Text = txtSpessSup.Text
            txtSpessLatDestro.Text = txtSpessSup.Text
            txtSpessLatSinistro.Text = txtSpessSup.Text
        End If

        ' valLatSx was read from the right-side box, so this branch fires when lower, upper and
        ' right are zero and copies the left side.
        If valInf = 0 And valSup = 0 And valLatSx = 0 Then
            txtSpessInf.Text = txtSpessLatSinistro.Text
            txtSpessLatDestro.Text = txtSpessLatSinistro.Text
            txtSpessSup.Text = txtSpessLatSinistro.Text
        End If

        ' valLatDx was read from the left-side box, so this branch fires when lower, upper and
        ' left are zero and copies the right side.
        If valInf = 0 And valSup = 0 And valLatDx = 0 Then
            txtSpessInf.Text = txtSpessLatDestro.Text
            txtSpessLatSinistro.Text = txtSpessLatDestro.Text
            txtSpessSup.Text = txtSpessLatDestro.Text
        End If


    End Sub

    Private Sub GEOMETRIA_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProfonditaTelaio.TextChanged, txtLarghezza.TextChanged, txtLarghezza2.TextChanged, txtAltezza.TextChanged, txtAltezza2.TextChanged, txtSpessInf.TextChanged, txtSpessLatSinistro.TextChanged, txtSpessLatDestro.TextChanged, txtSpessDivOrizz.TextChanged, txtSpessDivVert.TextChanged, txtSpessSup.TextChanged, txtAltezzaSopraluce.TextChanged, txtAltezzaSottoluce.TextChanged, txtLambdaSopraluce.TextChanged, txtLambdaSottoluce.TextChanged, txtSpessoreSopraluce.TextChanged, txtSpessoreSottoluce.TextChanged
        On Error Resume Next
        ' Any geometry field change recalculates the frame currently shown, as selected by
        ' primoSecondo.
        DaFormAIstanza_e_Calcola_Geometria(primoSecondo)
    End Sub

    Private Sub PanelVerifiche_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelVerifiche.Paint
        DisegnaVerifiche(e.Graphics)
    End Sub

    ''' <summary>
    ''' Copies the stored template into istanzaFinestra, creating the instance first if there is
    ''' none. The geometry, glass, frame and solar-coefficient groups are copied for the first frame
    ''' only. If no template was stored, each line fails and is skipped.
    ''' </summary>
    Public Sub NuovaDaTemplate(ByVal nomeDatabase As String)
        On Error Resume Next
        If istanzaFinestra Is Nothing Then istanzaFinestra = New Archivi.Elementi.Finestra(nomeDatabase, progettoCorrente, foldertemp)

        istanzaFinestra.primoGeometria.SpessDivOrizz = istanzaFinestraTemplate.primoGeometria.SpessDivOrizz
        istanzaFinestra.primoGeometria.SpessDivVert = istanzaFinestraTemplate.primoGeometria.SpessDivVert
        istanzaFinestra.primoGeometria.SpessInf = istanzaFinestraTemplate.primoGeometria.SpessInf
        istanzaFinestra.primoGeometria.SpessLatDestro = istanzaFinestraTemplate.primoGeometria.SpessLatDestro
        istanzaFinestra.primoGeometria.SpessLatSinistro = istanzaFinestraTemplate.primoGeometria.SpessLatSinistro
        istanzaFinestra.primoGeometria.SpessoreSopraluce = istanzaFinestraTemplate.primoGeometria.SpessoreSopraluce
        istanzaFinestra.primoGeometria.SpessoreSottoluce = istanzaFinestraTemplate.primoGeometria.SpessoreSottoluce
        istanzaFinestra.primoGeometria.SpessSup = istanzaFinestraTemplate.primoGeometria.SpessSup
        istanzaFinestra.primoGeometria.Tipo = istanzaFinestraTemplate.primoGeometria.Tipo
        istanzaFinestra.primoGeometria.AltezzaSopraluce = istanzaFinestraTemplate.primoGeometria.AltezzaSopraluce
        istanzaFinestra.primoGeometria.AltezzaSottoluce = istanzaFinestraTemplate.primoGeometria.AltezzaSottoluce
        istanzaFinestra.primoGeometria.formaSopraluce = istanzaFinestraTemplate.primoGeometria.formaSopraluce
        istanzaFinestra.primoGeometria.LambdaSopraluce = istanzaFinestraTemplate.primoGeometria.LambdaSopraluce
        istanzaFinestra.primoGeometria.LambdaSottoluce = istanzaFinestraTemplate.primoGeometria.LambdaSottoluce

        istanzaFinestra.primoVetro.indexProprieta = istanzaFinestraTemplate.primoVetro.indexProprieta
        istanzaFinestra.primoVetro.indexMaterialeTelaio = istanzaFinestraTemplate.primoVetro.indexMaterialeTelaio
        istanzaFinestra.primoVetro.indexDistanziatore = istanzaFinestraTemplate.primoVetro.indexDistanziatore
        istanzaFinestra.primoVetro.NomeOpaca_Vetro = istanzaFinestraTemplate.primoVetro.NomeOpaca_Vetro

        istanzaFinestra.primoTelaio.UNI_10077 = istanzaFinestraTemplate.primoTelaio.UNI_10077
        istanzaFinestra.primoTelaio.indexMateriale = istanzaFinestraTemplate.primoTelaio.indexMateriale
        istanzaFinestra.primoTelaio.indexTipo = istanzaFinestraTemplate.primoTelaio.indexTipo
        istanzaFinestra.primoTelaio.Spessore = istanzaFinestraTemplate.primoTelaio.Spessore
        ' These two lines repeat the UNI_10077 copy made a few lines above.
        istanzaFinestra.primoTelaio.UNI_10077 = istanzaFinestraTemplate.primoTelaio.UNI_10077
        istanzaFinestra.primoTelaio.UNI_10077 = istanzaFinestraTemplate.primoTelaio.UNI_10077

        istanzaFinestra.primoCoeffTrasmSolare.indexTipoVetro = istanzaFinestraTemplate.primoCoeffTrasmSolare.indexTipoVetro
        istanzaFinestra.primoCoeffTrasmSolare.g_gl_n = istanzaFinestraTemplate.primoCoeffTrasmSolare.g_gl_n

        istanzaFinestra.DR = istanzaFinestraTemplate.DR
        istanzaFinestra.TipoTapparella = istanzaFinestraTemplate.TipoTapparella
        istanzaFinestra.Permeabilita = istanzaFinestraTemplate.Permeabilita
        istanzaFinestra.Fshut = istanzaFinestraTemplate.Fshut

        istanzaFinestra.Epsilon = istanzaFinestraTemplate.Epsilon
        istanzaFinestra.Preferito = istanzaFinestraTemplate.Preferito
        istanzaFinestra.Percorso = istanzaFinestraTemplate.Percorso
        istanzaFinestra.Uso_AltezzaAreaApribile = istanzaFinestraTemplate.Uso_AltezzaAreaApribile
        istanzaFinestra.Uso_OreGiornoApertura = istanzaFinestraTemplate.Uso_OreGiornoApertura
        istanzaFinestra.Uso_PercentualeAreaCalcolo = istanzaFinestraTemplate.Uso_PercentualeAreaCalcolo
        istanzaFinestra.boolNessunaSchermaturaMobile = istanzaFinestraTemplate.boolNessunaSchermaturaMobile
        istanzaFinestra.cmbTipoSchermaturaSolare = istanzaFinestraTemplate.cmbTipoSchermaturaSolare
        istanzaFinestra.boolNessunaSchermaturaMobile = istanzaFinestraTemplate.boolNessunaSchermaturaMobile
        istanzaFinestra.testoSchermatureMobili = istanzaFinestraTemplate.testoSchermatureMobili
        istanzaFinestra.ggl_sh_b = istanzaFinestraTemplate.ggl_sh_b
        istanzaFinestra.ggl_sh_d = istanzaFinestraTemplate.ggl_sh_d
        istanzaFinestra.ggl_sh_su_ggl = istanzaFinestraTemplate.ggl_sh_su_ggl

        'RINNOVO ELEMENTO
        istanzaFinestra.UPrima = istanzaFinestraTemplate.UPrima
        istanzaFinestra.indiceRivestimentoVetro = istanzaFinestraTemplate.indiceRivestimentoVetro
        istanzaFinestra.P_Vetro = istanzaFinestraTemplate.P_Vetro
        istanzaFinestra.hre = istanzaFinestraTemplate.hre
        istanzaFinestra.hri = istanzaFinestraTemplate.hri
        istanzaFinestra.hce = istanzaFinestraTemplate.hce
        istanzaFinestra.hci = istanzaFinestraTemplate.hci
        istanzaFinestra.TrasmTau = istanzaFinestraTemplate.TrasmTau
        istanzaFinestra.siTrasm = istanzaFinestraTemplate.siTrasm

        istanzaFinestra.Riciclata = istanzaFinestraTemplate.Riciclata
        istanzaFinestra.TelaioRinnovabile = istanzaFinestraTemplate.TelaioRinnovabile
        istanzaFinestra.Computo_RoTelaio = istanzaFinestraTemplate.Computo_RoTelaio

        'CAM
        istanzaFinestra.Riciclo = istanzaFinestraTemplate.Riciclo
        istanzaFinestra.Riciclabile = istanzaFinestraTemplate.Riciclabile
        istanzaFinestra.siDisCAM = istanzaFinestraTemplate.siDisCAM

        ' The cavity thickness, emissivity and untreated-surfaces settings are copied only when
        ' the template is a double window.
        If istanzaFinestraTemplate.Doppio Then
            istanzaFinestra.cmbSpessoreIntercapedine = istanzaFinestraTemplate.cmbSpessoreIntercapedine
            istanzaFinestra.cmbEmissivitaRs = istanzaFinestraTemplate.cmbEmissivitaRs
            istanzaFinestra.RadioNonTrattate = istanzaFinestraTemplate.RadioNonTrattate
        End If

        'CLASSE PERMEABILITA
        istanzaFinestra.ClassePermeabilita = istanzaFinestraTemplate.ClassePermeabilita


        istanzaFinestra.StrutturaOggettoIntervento = istanzaFinestraTemplate.StrutturaOggettoIntervento

        ' Doppio is assigned after the fields above, so the double-window flag arrives together
        ' with the settings it governs.
        istanzaFinestra.Doppio = istanzaFinestraTemplate.Doppio

        'ASSOCIAZIONI
        istanzaFinestra.Finestre_Associazioni = istanzaFinestraTemplate.Finestre_Associazioni

        ' A structure that already has an ID is written to the database at once before it is
        ' shown; a new one is shown through MostraFinestraFinale instead.
        If IDStruttura > 0 Then
            istanzaFinestra.writeOnDB(nomeDatabase, False, False, False, Nothing)
            MostraFinestra()
        Else
            MostraFinestraFinale()
        End If
    End Sub

    Public Sub NuovaDaTemplate(ByVal finestraTemplate As Finestra, ByVal nomeDatabase As String)
        ' Only stores the template for the other overload; nomeDatabase is not used here.
        istanzaFinestraTemplate = finestraTemplate
    End Sub

#Region "Variabili nel form per la gestione"
    ''' <summary>
    ''' User-entered glass data fixes the count at 2. Otherwise the count comes from the second
    ''' frame's glass on a double window, or from the first frame's glass. There is no error handler
    ''' here, so failures go back to the caller.
    ''' </summary>
    Private Sub aggiornaPVetro()
        If istanzaFinestra.IndicatiDallUtenteVetroTelaio = True Then
            nudLastreVetro.Value = 2
        Else

            Dim op As New Opaca(progettoCorrente, foldertemp)
            If istanzaFinestra.Doppio Then
                op.RetrieveFromDescrizione(nomeDb, istanzaFinestra.secondoVetro.NomeOpaca_Vetro, False, Nothing)
            Else
                op.RetrieveFromDescrizione(nomeDb, istanzaFinestra.primoVetro.NomeOpaca_Vetro, False, Nothing)
            End If
            nudLastreVetro.Value = op.VETRO_numeroLastre()
        End If
    End Sub
#End Region

#Region "Verifica Abilitazione"

    Private Sub VisualizzaRispetto_Abilitazione()
        On Error Resume Next
        ' The CAM computation panel is shown only when the cached enablement check called with
        ' True allows it.
        ExpandablePanelComputoCAM.Visible = AbilitazioneCache.Cache.AbilitatoCerOPro(True)
    End Sub
#End Region

End Class
