' Event handlers and helpers for the main ribbon form, which read and write shared state held on
' the form: progettoCorrente, pEdificio, FolderTemp and the CtrDispersioni1 control. Selection
' events from the central-plant control set which ribbon buttons are enabled. Result buttons
' funnel into MostraTabellaRisultati2013 or VisualizzaRisultati_frmFabbisogno, and print menu
' items parse their button Tag to choose the document. MostraTabellaRisultati2013 temporarily
' overrides the project decree and must restore it after the dialog closes. Resizing drives
' CambiaNomeTABS, which switches the ribbon between full and compact captions. The 3D buttons
' always change view settings first and then redraw.
#Region "Imports"

Imports System.IO
Imports System.Math
Imports DevComponents
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.Editors
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Componente_Edificio
Imports TERMOLOG.Archivi.Edificio.UnitàImmobiliare.Impianto.Distribuzione
Imports TERMOLOG.Computi.FabbisognoProgetto
Imports TERMOLOG.Computi.FabbisognoProgetto.Edificio.UnitaImmobiliare
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti
Imports Logical
Imports TERMOLOG.Computi
Imports TERMOLOG.Archivi.Costanti
Imports TERMOLOG.Computi.FabbisognoProgetto.FabbisognoProgetto

#End Region

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "CALDAIE"
    ''' <summary>
    ''' Raised when a panel is selected: every heating-generator, central, storage and UTA action is
    ''' disabled, and only the panel duplicate and delete buttons are enabled, so the ribbon can act
    ''' only on the selected panel.
    ''' </summary>
    Private Sub CtrHOME_Centrali1_Selezionato_PannelloFoto(ByVal id As String) Handles CtrHOME_Centrali1.Selezionato_PannelloFoto
        ' With On Error Resume Next, a failing assignment is skipped and the remaining buttons are
        ' still set.
        On Error Resume Next

        btnImpianto_DuplicaGeneratoreH.Enabled = False
        btnImpianto_CopiaGeneratoreH.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Prima.Enabled = False

        btnCentrali_Centrale_Duplica.Enabled = False
        btnCentrali_Centrale_Elimina.Enabled = False
        btnCentrali_Accumulo_Duplica.Enabled = False
        btnCentrali_Accumulo_Elimina.Enabled = False
        btnCentrali_UTA_Duplica.Enabled = False
        btnCentrali_UTA_Elimina.Enabled = False

        btnCentrali_Pannelli_Duplica.Enabled = True
        btnCentrali_Pannelli_Elimina.Enabled = True

    End Sub

    ''' <summary>
    ''' Puts the ribbon in exactly the same state as the PannelloFoto handler. Both button lists
    ''' must be edited together, or the two kinds of panel selection will leave the ribbon in
    ''' different states.
    ''' </summary>
    Private Sub CtrHOME_Centrali1_Selezionato_PannelloTermico(ByVal id As String) Handles CtrHOME_Centrali1.Selezionato_PannelloTermico
        On Error Resume Next
        btnImpianto_DuplicaGeneratoreH.Enabled = False
        btnImpianto_CopiaGeneratoreH.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Prima.Enabled = False

        btnCentrali_Centrale_Duplica.Enabled = False
        btnCentrali_Centrale_Elimina.Enabled = False
        btnCentrali_Accumulo_Duplica.Enabled = False
        btnCentrali_Accumulo_Elimina.Enabled = False
        btnCentrali_UTA_Duplica.Enabled = False
        btnCentrali_UTA_Elimina.Enabled = False

        btnCentrali_Pannelli_Duplica.Enabled = True
        btnCentrali_Pannelli_Elimina.Enabled = True

    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the current report database in the temp folder, applying updates starting from
    ''' version 1, behind a modal status window. It then confirms with a message box and collapses
    ''' the application menu.
    ''' </summary>
    Private Sub RipristinaRelazione()
        On Error Resume Next
        Using f As New Strumenti.frmStatus
            f.Text = My.Resources.Aggiornamento_database_in_cors
            f.lblStato.Visible = True
            f.lblStato.Text = My.Resources.Relazione_corrente
            ' Refresh and DoEvents let the status window paint its caption and label before the
            ' synchronous database update blocks the UI thread.
            f.Refresh()
            Application.DoEvents()
            clDatabase.AggiornaDBPartendoDaVersione1(Programma.Nome_dbRelazioneCorrente(ClGlobal.FolderTemp))
            f.Close()
        End Using
        MsgBox(My.Resources.Database_ripristinato_corretta, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
        ApplicationButton1.Expanded = False
    End Sub

    Private Sub btnCalcolo_CalcoloCENED2_Click(sender As Object, e As EventArgs) Handles btnCalcolo_CalcoloCENED2.Click
        CtrHOME_Risultati_Calcolo_CENED2(False, False, True)
    End Sub

    Private Sub butCalcolo_RisultatiDettagli_2014_Click(sender As Object, e As EventArgs) Handles butCalcolo_RisultatiDettagli_2014.Click
        On Error Resume Next
        ' The 2014 details button only shows an informational message; no table is opened.
        MsgBox(My.Resources.I_risultati_saranno_disponibil, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
    End Sub

    Private Sub butCalcolo_RisultatiSottosistemiUtilizzazioneW_2014_Click(sender As Object, e As EventArgs) Handles butCalcolo_RisultatiSottosistemiUtilizzazioneW_2014.Click
        On Error Resume Next
        MostraTabellaRisultati2013(frmTabelleRisultati_2013.E_COSA.Sottosistemi_W)
    End Sub

    Private Sub butCalcolo_RisultatiSottosistemiUtilizzazioneH_2014_Click(sender As Object, e As EventArgs) Handles butCalcolo_RisultatiSottosistemiUtilizzazioneH_2014.Click
        On Error Resume Next
        MostraTabellaRisultati2013(frmTabelleRisultati_2013.E_COSA.Sottosistemi_H)
    End Sub

    Private Sub butCalcolo_RisultatiSottosistemiUtilizzazioneC_2014_Click(sender As Object, e As EventArgs) Handles butCalcolo_RisultatiSottosistemiUtilizzazioneC_2014.Click
        On Error Resume Next
        MostraTabellaRisultati2013(frmTabelleRisultati_2013.E_COSA.Sottosistemi_C)
    End Sub

    Private Sub butCalcolo_RisultatiGenerazione_2014_Click(sender As Object, e As EventArgs) Handles butCalcolo_RisultatiGenerazione_2014.Click
        On Error Resume Next
        MostraTabellaRisultati2013(frmTabelleRisultati_2013.E_COSA.Generazione)
    End Sub

    Private Sub butCalcolo_RisultatiIlluminazione_2014_Click(sender As Object, e As EventArgs) Handles butCalcolo_RisultatiIlluminazione_2014.Click
        On Error Resume Next
        MostraTabellaRisultati2013(frmTabelleRisultati_2013.E_COSA.Illuminazione)
    End Sub
    ''' <summary>
    ''' Opens the 2013 results table dialog for the requested section. A project calculated with the
    ''' CENED2 engine first gets a warning, and only internal users may continue past it. For
    ''' SuperBonus projects the decree is forced to _20 while the dialog is open, so the tables are
    ''' built under that decree, and the saved value is put back afterwards.
    ''' </summary>
    Private Sub MostraTabellaRisultati2013(_Cosa As frmTabelleRisultati_2013.E_COSA)
        On Error Resume Next

        Dim oldDecrePO As Integer
        ' procedo ad eseguire il control in quanto ,se il progetto è in moto cened2 ,
        '   e' possibile visualizzare le tabelle  con Logical e normativa naevlarix
        '   pertanto  verifico anche se sono come interno
        If progettoCorrente.IsCalcolatoMotoreCENED2 Then
            Using F As New RensaTra.Controlli.LogicalMsgBox("I dettagli sono disponibili solo scegliendo il Motore TERMOLOG con normativa naevlarix", MsgBoxStyle.OkOnly)
                F.SoloOk()
                F.ShowDialog(Me)
            End Using

            ' Internal users see the warning but still reach the tables; everyone else stops here.
            If Not Programma.isLogicalInterno(False) Then Exit Sub
        End If
        ' The saved decree is restored after the dialog. Any early exit added between these points
        ' would leave the project with the overridden decree.
        oldDecrePO = progettoCorrente.Decreto
        If progettoCorrente.SuperBonus Then
            progettoCorrente.Decreto = Archivi.clProgetto.eDECRETO._20
        End If


        Using f As New frmTabelleRisultati_2013(_Cosa, pEdificio, progettoCorrente, FolderTemp, False, False, "", False)
            ' For the reference-building table, the certification GUID is the building's when
            ' heating is centralized, and the first building unit's otherwise.
            If _Cosa = frmTabelleRisultati_2013.E_COSA.Edificio_Riferimento Then
                If pEdificio.CENTRALIZZATO_Riscaldamento Then
                    f.GUID_Certificazione = pEdificio.GUID
                Else
                    f.GUID_Certificazione = pEdificio.UnitàImmobiliari(0).GUID
                End If
            End If
            f.ShowDialog()
        End Using
        ' Restores the decree so the temporary _20 override does not carry over into later
        ' calculations or prints.
        progettoCorrente.Decreto = oldDecrePO
    End Sub

    ''' <summary>
    ''' Gate used before printing: returns False and shows the demo message when either demo flag is
    ''' set, and True otherwise.
    ''' </summary>
    Private Function TestSB() As Boolean

        On Error Resume Next

        'Verifico qui prima di tutto la versione DEMO
        If pVersioneDEMO OrElse Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Menu item handler whose button Tag has the form "&lt;prefix&gt;_&lt;guid&gt;". For example,
    ''' Tag "EI_abc" gives prefix "EI" and unit id "abc". Prefix "EI" prints the certification
    ''' version; any other prefix prints the version for a unit with centralized heating.
    ''' </summary>
    Private Sub Cliccato_ButtonMenu_Annuncio_Immobiliare_Legge90(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next

        If progettoCorrente Is Nothing Then Exit Sub
        If Not TestSB() Then Exit Sub

        Dim Decr = progettoCorrente.Decreto
        ' Split on "_" keeps only the first two segments. A Tag with no underscore makes index 1
        ' raise, and On Error Resume Next then moves on.
        Dim sTagCen As String = Split(CType(CType(sender, ButtonItem).Tag, String), "_")(0)
        Dim sguidui = Split(CType(CType(sender, ButtonItem).Tag, String), "_")(1)

        If sTagCen = "EI" Then

            Stampa_Annuncio_Immobiliare_Legge90(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, sguidui)
        Else

            Stampa_Annuncio_Immobiliare_Legge90(frmTermolog.E_COSA_STAMPO.UI_Con_H_Centralizzato, sguidui)
        End If
    End Sub

    ''' <summary>
    ''' Parses the button Tag the same way as the property-listing handler, passes facsim and pdf
    ''' straight through to the print routine, then marks the certificate as printed and refreshes
    ''' the wizard checks so the wizard shows that step as done.
    ''' </summary>
    Private Sub Cliccato_ButtonMenu_APE_Legge90(ByVal sender As System.Object, ByVal e As System.EventArgs, ByVal facsim As Boolean, ByVal pdf As Boolean)
        On Error Resume Next

        If progettoCorrente Is Nothing Then Exit Sub
        If Not TestSB() Then Exit Sub

        Dim Decr = progettoCorrente.Decreto
        Dim sTagCen As String = Split(CType(CType(sender, ButtonItem).Tag, String), "_")(0)
        Dim sguidui = Split(CType(CType(sender, ButtonItem).Tag, String), "_")(1)

        If sTagCen = "EI" Then

            Stampa_ACE_Legge90(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, sguidui, "", facsim, pdf)

        Else

            Stampa_ACE_Legge90(frmTermolog.E_COSA_STAMPO.UI_Con_H_Centralizzato, sguidui, "", facsim, pdf)

        End If

        ' pStampatoACE must be set before Wizard_AggiornaCheck, which runs right after and
        ' refreshes the wizard checks.
        pStampatoACE = True

        Wizard_AggiornaCheck()


    End Sub

    ''' <summary>
    ''' Shared by two buttons. The path depends on the view mode: in table mode the tabular
    ''' thermal-bridge wizard runs, and in drawing mode bridges are identified from the drawing, one
    ''' level at a time.
    ''' </summary>
    Private Sub btnInvolucro_Wizard_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Wizard.Click, btnInvolucro_Disegna_Wizard_Ponti.Click
        On Error Resume Next

        If btnInvolucro_tabella.Checked Then

            Dim w As New frmWizard_PontiTermici(progettoCorrente, pEdificio, FolderTemp, Me, Programma.Nome_dbRelazioneCorrente(ClGlobal.FolderTemp))
            w.ctrDispersioni1 = CtrDispersioni1
            If w.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' On OK, the first tab is selected and the table button's click is raised from
                ' code, so the table view reloads before CtrDispersioni1 is refreshed.
                CtrDispersioni1.TabControlAdv1.SelectedIndex = 0

                btnInvolucro_tabella.RaiseClick(eEventSource.Code)

                CtrDispersioni1.Ricarica()

            End If

            w.Dispose()
            w = Nothing

        Else
            Dim newww As New frmWizard_PontiTermiciGrafici()

            If newww.ShowDialog = DialogResult.OK Then

                ' When tuttiIlivelli is False, init and final both stay -1, so the loop runs once
                ' with -1 as the level argument. With three levels and tuttiIlivelli True, it runs
                ' for i = 0, 1 and 2.
                Dim init As Integer = -1
                Dim final As Integer = -1

                If newww.tuttiIlivelli Then
                    init = 0
                    final = pEdificio.Livelli.Count - 1
                End If
                For i As Integer = init To final
                    ' The fourth argument is True only on the first pass (i = init), so only the
                    ' first call of a run gets that flag.
                    CtrDispersioni1.Ig1.PontiTermici_IdentificaDalDisegno(newww.SoloSelezionate, newww.SoloEsterno, i, i = init, newww.EliminaPonti)

                Next

                ' After identification, structures are updated, the building tree is rebuilt and
                ' the drawing is refreshed, in that order. eliminaTuttiIPonti uses the same order.
                Relazione_AggiornamentoGeneraleStrutture()
                CtrDispersioni1.Ig1.Edificio_AggiornaAlbero()
                CtrDispersioni1.Ig1.Aggiorna(False)

            End If
            newww.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation and exits on No. Unlike most handlers here it has no On Error Resume
    ''' Next, so an exception reaches the caller.
    ''' </summary>
    Private Sub eliminaTuttiIPonti()
        If MsgBox(My.Resources.Elimino_tutti_i_ponti_termici_disegnati_, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = vbNo Then Exit Sub
        CtrDispersioni1.Ig1.pontiTermici_eliminaTutti()
        Relazione_AggiornamentoGeneraleStrutture()
        CtrDispersioni1.Ig1.Edificio_AggiornaAlbero()
        CtrDispersioni1.Ig1.Aggiorna(False)

    End Sub

    Private Sub frmTermolog_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        ' A minimized form has no usable width, so captions and layout are left unchanged.
        If WindowState = FormWindowState.Minimized Then Exit Sub
        CambiaNomeTABS()

        ' The recent-files panel takes half the width of superTabControlPanel1. CInt rounds half
        ' to even, so a width of 901 gives 450.
        panelExFileRecenti.Width = CInt(superTabControlPanel1.Width / 2)

        ' The analysis ribbon bar is re-laid out only while the Involucro tab is showing.
        If TABAttuale Is newTabInvolucro Then RibbonBarInvolucro_Analisi.RecalcLayout()


    End Sub

    ''' <summary>
    ''' Sets the tab and button captions for the current project and window width. Below 1350 pixels
    ''' the ribbon goes compact: captions are cleared and the lighting-results button gets short
    ''' letters. It also builds that button's label from the subsystems the building has.
    ''' </summary>
    Private Sub CambiaNomeTABS()
        On Error Resume Next

        If progettoCorrente Is Nothing Then Exit Sub

        Dim rs As New System.ComponentModel.ComponentResourceManager(GetType(frmTermolog))

        ' Projects flagged SoloBonusFiscali get fixed "Pratica" and "Immobile" tab names; all
        ' others reload the designer captions from the form's resources.
        If progettoCorrente.SoloBonusFiscali Then

            newTabRelazione.Text = "Pratica"
            newTabZone.Text = "Immobile"
        Else
            newTabRelazione.Text = rs.GetString("newTabRelazione.Text")
            newTabZone.Text = rs.GetString("newTabZone.Text")

        End If

        'Larghezza reale
        Dim HaacapoANCheMobile = Width < 1350
        Dim ScrittaMobile = ""

        ' In compact mode the label joins one letter for each subsystem present. With transport,
        ' lighting and BACS present it becomes "T-L-B"; without transport it becomes "L-B".
        If HaacapoANCheMobile Then
            btnHelp.Text = ""

            newTabCalcolo.Text = My.Resources.Calcolo1

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                ScrittaMobile = "T"
            End If

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                If ScrittaMobile = "" Then
                    ScrittaMobile = "L"
                Else
                    ScrittaMobile &= "-L"
                End If
            End If

            If Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
                If ScrittaMobile = "" Then
                    ScrittaMobile = "B"
                Else
                    ScrittaMobile &= "-B"
                End If
            End If

            ' The caption is saved in Tag before it is cleared, and wide mode restores it from
            ' there. The check against "" stops a second compact pass from overwriting the saved
            ' caption with an empty string.
            If btnInvolucro_tabellareGrafico.Text <> "" Then btnInvolucro_tabellareGrafico.Tag = btnInvolucro_tabellareGrafico.Text
            btnInvolucro_tabellareGrafico.Text = ""
            btnInvolucro_StampaEsporta.Text = ""
            btnInvolucro_tabella.Text = ""
            btnInvolucro_Disegno.Text = ""
            btnInvolucro_Disegno_Ostacolo.Text = ""
            btnInvolucro_Analizza.Text = ""
            btnCalcolo_Involucro_Involucro.Text = ""
            butStampe_Superbonus.Text = ""
            butStampe_Ecobonus.Text = ""
            butStampe_BonusFacciate.Text = ""

            ' The SuperBonus button is 70x65 in compact mode and 220x65 in wide mode. The two
            ' other bonus buttons copy its size below, so all three stay the same.
            butStampe_Superbonus.FixedSize = New Size(70, 65)
        Else
            btnHelp.Text = My.Resources.Aiuto
            If ClGlobal.prog.SuperBonus Or ClGlobal.prog.SoloProgettoPDC Then
                newTabCalcolo.Text = My.Resources.Calcolo1
            Else
                newTabCalcolo.Text = My.Resources.Calcolo_e_diagnosi
            End If


            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                ScrittaMobile = My.Resources.Trasporto0
            End If

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                If ScrittaMobile = "" Then
                    ScrittaMobile = My.Resources.Illuminazione
                Else
                    ScrittaMobile &= My.Resources._Illuminazione
                End If
            End If

            ' In wide mode the label joins the resource texts for transport and lighting, then
            ' "BACS" with a "-" separator when it follows another entry.
            If Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
                If ScrittaMobile = "" Then
                    ScrittaMobile = "BACS"
                Else
                    ScrittaMobile &= "-BACS"
                End If
            End If

            btnInvolucro_tabella.Text = rs.GetString("btnInvolucro_tabella.Text")
            btnInvolucro_Analizza.Text = rs.GetString("btnInvolucro_Analizza.Text")
            btnInvolucro_Disegno_Ostacolo.Text = My.Resources.Ombreggiamenti
            btnCalcolo_Involucro_Involucro.Text = My.Resources.Calcola

            If btnInvolucro_tabellareGrafico.Tag <> "" Then btnInvolucro_tabellareGrafico.Text = btnInvolucro_tabellareGrafico.Tag
            btnInvolucro_StampaEsporta.Text = My.Resources.ESPORTA
            butStampe_Superbonus.FixedSize = New Size(220, 65)
            butStampe_Superbonus.Text = "<div>&nbsp;&nbsp;SUPERBONUS</div>"
            butStampe_Ecobonus.Text = "<div>&nbsp;&nbsp;ECOBONUS<br/>&nbsp;&nbsp;BONUS CASA</div>"
            butStampe_BonusFacciate.Text = "<div>&nbsp;&nbsp;BONUS FACCIATE</div>"

        End If

        butStampe_Ecobonus.FixedSize = butStampe_Superbonus.FixedSize
        butStampe_BonusFacciate.FixedSize = butStampe_Superbonus.FixedSize

        ' The comparison tab is named "interventi" for SuperBonus projects and "raccomandazioni"
        ' otherwise. Its tooltip header follows as the uppercased caption.
        If (ClGlobal.prog.SuperBonus) Then
            newTABConfronta.Text = My.Resources.interventi
        Else
            newTABConfronta.Text = My.Resources.raccomandazioni
        End If
        DirectCast(SuperTooltip1.SuperTooltipInfoTable.Item(newTABConfronta), SuperTooltipInfo).HeaderText = newTABConfronta.Text.ToUpper

        ' The bars are re-laid out after the captions change, so buttons resize to their new text.
        RibbonBarInvolucro_Immissione.RecalcLayout()
        RibbonBarInvolucro_Tabella.RecalcLayout()
        RibbonBarInvolucro_Aggetti.RecalcLayout()
        RibbonBarInvolucro_Last.RecalcLayout()
        RibbonBarInvolucro_ElementiEdificio.RecalcLayout()
        butCalcolo_RisultatiIlluminazione_2014.Text = ScrittaMobile
    End Sub

    ''' <summary>
    ''' The module check comes first here, so without the summer module nothing else happens. With
    ''' it, results show if the summer calculation is enabled; otherwise a hint explains where to
    ''' enable it.
    ''' </summary>
    Private Sub btnInvolucro_CalcoloCaricoEstivo_Click(sender As Object, e As EventArgs) Handles btnInvolucro_CalcoloCaricoEstivo.Click
        On Error Resume Next


        If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Estivo, False) Then

            If progettoCorrente.HO_CalcoloProgetto_Estivo Then
                VisualizzaRisultati_frmFabbisogno(frmFabbisogni.E_TAB.PROGETTO_ESTIVO)
            Else
                MsgBox("Per vedere i risultati del carico estivo attiva il progetto estivo dal menù Relazione - Impostazioni di calcolo", MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Unlike the summer handler, the results show as soon as the winter calculation is enabled.
    ''' The module check only decides whether the hint message appears.
    ''' </summary>
    Private Sub btnInvolucro_CalcoloCaricoInvernale_Click(sender As Object, e As EventArgs) Handles btnInvolucro_CalcoloCaricoInvernale.Click
        On Error Resume Next

        If progettoCorrente.HO_CalcoloProgetto_Invernale Then
            VisualizzaRisultati_frmFabbisogno(frmFabbisogni.E_TAB.PROGETTO_INVERNALE)
        Else
            If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Impianti, False) Then
                MsgBox("Per vedere i risultati del carico invernale attiva il progetto invernale dal menù Relazione - Impostazioni di calcolo", MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the summer-load options dialog for the current project; it is disposed by Using once
    ''' closed.
    ''' </summary>
    Private Sub btnInvolucro_CalcoloOpzioniCaricoEstivo_Click(sender As Object, e As EventArgs) Handles btnInvolucro_CalcoloOpzioniCaricoEstivo.Click
        On Error Resume Next

        Using f As New frm_CarichiEstivi(progettoCorrente)
            f.ShowDialog()
        End Using

    End Sub

    Private Sub btnInvolucro_CalcoloScambiTermici_Click(sender As Object, e As EventArgs) Handles btnInvolucro_CalcoloScambiTermici.Click
        On Error Resume Next

        ' Opens the fabbisogni window on the envelope tab.
        VisualizzaRisultati_frmFabbisogno(frmFabbisogni.E_TAB.INVOLUCRO)
    End Sub

    Private Sub butCalcolo_RisultatiInvolucroH_2014_Click(sender As Object, e As EventArgs) Handles butCalcolo_RisultatiInvolucroH_2014.Click
        On Error Resume Next
        MostraTabellaRisultati2013(frmTabelleRisultati_2013.E_COSA.Involucro_H)
    End Sub

    Private Sub butCalcolo_RisultatiInvolucroW_2014_Click(sender As Object, e As EventArgs) Handles butCalcolo_RisultatiInvolucroW_2014.Click
        On Error Resume Next
        MostraTabellaRisultati2013(frmTabelleRisultati_2013.E_COSA.Involucro_W)
    End Sub

    Private Sub butCalcolo_RisultatiInvolucroC_2014_Click(sender As Object, e As EventArgs) Handles butCalcolo_RisultatiInvolucroC_2014.Click
        On Error Resume Next
        MostraTabellaRisultati2013(frmTabelleRisultati_2013.E_COSA.Involucro_C)
    End Sub

    Private Sub butCalcolo_EdificioRiferimento_Legge90_Click(sender As Object, e As EventArgs) Handles butCalcolo_EdificioRiferimento_Legge90.Click
        On Error Resume Next
        MostraTabellaRisultati2013(frmTabelleRisultati_2013.E_COSA.Edificio_Riferimento)
    End Sub

    Private Sub btnSuperTAB_Esplora_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_Esplora.Click
        On Error Resume Next

        ' The application menu is collapsed and DoEvents lets it close before the modal file
        ' viewer opens. A non-empty selection is then opened through homeApriFile.
        ApplicationButton1.Expanded = False
        Application.DoEvents()
        Dim o As New frmViewr
        o.ShowDialog()

        If o.FileSelezionato <> "" Then
            homeApriFile(o.FileSelezionato, True)
        End If
        o.Dispose()

    End Sub

    ''' <summary>
    ''' Runs the external IFC viewer, kept in the "ifcy" folder beside the application. If the
    ''' folder or the executable is missing, IFC_Aggiorna is called first, and a False result
    ''' cancels the launch.
    ''' </summary>
    Private Sub btnInvolucro_3D_IFC_Click(sender As Object, e As EventArgs) Handles btnInvolucro_3D_IFC.Click
        On Error Resume Next
        Dim folderEXE = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "ifcy")

        If Not System.IO.Directory.Exists(folderEXE) OrElse Not System.IO.File.Exists(System.IO.Path.Combine(folderEXE, "Logical BIM Viewer.exe")) Then
            MsgBox("Ora scarico e installo il nuovo visualizzatore e importatore di file IFC.", MsgBoxStyle.Information, My.Resources.Attenzione)
            If Not CtrDispersioni1.Ig1.IFC_Aggiorna(folderEXE) Then Exit Sub
        End If

        Dim p As Process

        Dim myProcess As New ProcessStartInfo

        ' The IFC path is quoted so spaces survive, followed by the fixed arguments "0 1". The
        ' result is "<FolderTemp>\<nomeFile>" 0 1.
        myProcess.Arguments = """" & System.IO.Path.Combine(ClGlobal.FolderTemp, pEdificio.IFC.nomeFile) & """ 0 1"
        myProcess.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "ifcy", "Logical BIM Viewer.exe")
        p = Process.Start(myProcess)
        ' WaitForExit blocks the form until the viewer is closed.
        p.WaitForExit()

        p = Nothing
        myProcess = Nothing
    End Sub

    Private Sub btnInvolucro_3D_SalvaImg_Click(sender As Object, e As EventArgs) Handles btnInvolucro_3D_SalvaImg.Click
        CtrDispersioni1.Ig1.Immagine_Salva(False, False)
    End Sub

    ''' <summary>
    ''' Deletes every file matching datiedificio-view3d*.png under Allegati in the temp folder. The
    ''' confirmation appears even when no file matched.
    ''' </summary>
    Private Sub btnInvolucro_3D_SalvaImg2_Click(sender As Object, e As EventArgs) Handles btnInvolucro_3D_EliminaImg.Click
        On Error Resume Next

        Dim ArchiviImg() As String = Directory.GetFiles(FolderTemp, "Allegati\datiedificio-view3d*.png")
        For Each filename As String In ArchiviImg
            File.Delete(filename)
        Next

        MsgBox(My.Resources.Immagini_eliminate, MsgBoxStyle.Information, My.Resources.Attenzione)

    End Sub

    ''' <summary>
    ''' Shows everything: the single-floor option is cleared in both the button and the view, all
    ''' layers are turned on, and the view is redrawn in the mode given by btnInvolucro_3D2D.
    ''' </summary>
    Private Sub btnInvolucro_3D_Tutto_Click(sender As Object, e As EventArgs) Handles btnInvolucro_3D_Tutto.Click
        btnInvolucro_3D_SoloPianoCorrente.Checked = False
        CtrDispersioni1.Ig1.Setta3D_SoloPianoCorrente(False)
        CtrDispersioni1.Ig1.Setta3D_AccendiTuttiILayers()
        CtrDispersioni1.Ig1.TRED_Visualizza_3D(btnInvolucro_3D2D.Checked)
        CtrDispersioni1.Ig1.Layers_Mostra()
    End Sub

    ''' <summary>
    ''' Each 3D handler changes view settings before TRED_Visualizza_3D, so the redraw uses them.
    ''' Copertura passes (True, False), and Copertura e Locali passes (True, True).
    ''' </summary>
    Private Sub btnInvolucro3D_Copertura_Click(sender As Object, e As EventArgs) Handles btnInvolucro_3D_Copertura.Click
        btnInvolucro_3D_SoloPianoCorrente.Checked = False
        CtrDispersioni1.Ig1.Setta3D_CoperturaLocali(True, False)
        CtrDispersioni1.Ig1.TRED_Visualizza_3D(btnInvolucro_3D2D.Checked)
        CtrDispersioni1.Ig1.Layers_Mostra()
    End Sub

    Private Sub btnInvolucro3D_Copertura_e_Locali_Click(sender As Object, e As EventArgs) Handles btnInvolucro_3D_Copertura_e_Locali.Click
        btnInvolucro_3D_SoloPianoCorrente.Checked = False
        CtrDispersioni1.Ig1.Setta3D_CoperturaLocali(True, True)
        CtrDispersioni1.Ig1.TRED_Visualizza_3D(btnInvolucro_3D2D.Checked)
        CtrDispersioni1.Ig1.Layers_Mostra()
    End Sub

    Private Sub btnInvolucro_3D_SoloPianoCorrente_Click(sender As Object, e As EventArgs) Handles btnInvolucro_3D_SoloPianoCorrente.Click
        ' The check state is toggled here, not automatically, and the new value is what gets
        ' passed to the view.
        btnInvolucro_3D_SoloPianoCorrente.Checked = Not btnInvolucro_3D_SoloPianoCorrente.Checked
        CtrDispersioni1.Ig1.Setta3D_SoloPianoCorrente(btnInvolucro_3D_SoloPianoCorrente.Checked)
        CtrDispersioni1.Ig1.TRED_Visualizza_3D(btnInvolucro_3D2D.Checked)
        CtrDispersioni1.Ig1.Layers_Mostra()
    End Sub

    ''' <summary>
    ''' Clicking btnInvolucro_3D_2D only clears btnInvolucro_3D2D, which the other 3D handlers read
    ''' to choose the redraw mode. No redraw happens here.
    ''' </summary>
    Private Sub btnInvolucro_3D_2D_Click(sender As Object, e As EventArgs) Handles btnInvolucro_3D_2D.Click
        btnInvolucro_3D2D.Checked = False
    End Sub


End Class
