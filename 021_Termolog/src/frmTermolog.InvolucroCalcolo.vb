' Ribbon handlers for the main form. They open the material and municipality dialogs and reload
' climate data for the hourly engine. They switch the envelope area between the drawing and the
' table view, and forward drawing commands to CtrDispersioni1.Ig1. They also decide from licence
' and intervention type whether a calculation may run, and send the verification and bonus
' commands to ctrDetrazioni. The handlers share progettoCorrente, FolderTemp and form fields such
' as btnInvolucro_Disegno_checked, pInvolucroGraficoScelto and SoloVerifiche. Before a dialog that
' reads the relation database, several handlers first call AggiornaDispersioni, and they wrap
' modal work between IO_AutoSave_InibisciTemporaneo(True) and
' IO_AutoSave_InibisciTemporaneo(False).
Imports System.IO.Compression
Imports System.Linq
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports Syncfusion.Pdf
Imports TERMOLOG.BonusFiscali
Imports TERMOLOG.SCENARI
Imports TERMOLOG.SCENARIUI
Imports TERMOLOG.Strumenti

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Ribbon

Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.IG
Imports TERMOLOG.ArchiviUI.Comune
Imports TERMOLOG.ArchiviUI
Imports System.Drawing
Imports DevComponents.Instrumentation
Imports System.Windows.Forms

Partial Public Class frmTermolog

    Inherits RibbonForm

#Region "7 - Ribbons"

#Region "Tab Geomtriche - Sotto Tab Involucro"



#End Region
#Region "Tab Calcolo - Sotto Tab Fabbisogni"



#End Region

#End Region

    Private Sub linkFAQ_Click(ByVal sender As Object, ByVal e As EventArgs) Handles linkFAQ.Click
        ' The Boolean argument is passed unchanged to the FAQ and news viewer.
        Termolog.Strumenti.faqNews.MostraFAQNEWS(False)
    End Sub


    ''' <summary>
    ''' Opens the material editor on the program archive (Programma.Nome_db), set up for a new entry
    ''' and flagged as an adduttanza when cosa is ADDUTTANZE. After a confirmed insert it can copy
    ''' the same material into the current work's relation database.
    ''' </summary>
    Private Sub Archivio_View(ByVal nuovo As Boolean, ByVal cosa As frmView.ETIPOSTRUTTURA, ByVal EsciSubitoDopo As Boolean)
        ' With On Error Resume Next, a statement that fails is skipped and the following steps
        ' still run, including the disposal at the end of the Using block.
        On Error Resume Next
        Generale_controllaChiaveNelProgramma()

        Using f = New Archivi.frm_Materiale(progettoCorrente, Programma.Nome_db, 0, FolderTemp) With {.Adduttanza = (cosa = frmView.ETIPOSTRUTTURA.ADDUTTANZE)}

            f.PreparaPerNuovo()

            If f.ShowDialog = DialogResult.OK Then

                'ora bisogna dirgli se vuole aggiungerlo alla lista corrente. Il problema è che qui è la working copy di 4mod, quindi bisogna metterci mano

                If f.idUltimoMaterialeInserito > 0 Then
                    ' This is reached only when the dialog closed with OK and reported a positive
                    ' new id. Answering No leaves the material in the archive only.
                    If MsgBox("Voui aggiungere il materiale anche al lavoro corrente?", vbQuestion + vbYesNo, My.Resources.Attenzione) = vbYes Then

                        'Aggiorniamo questo nuovo elemento nella WC relazione!
                        Dim elem As New Archivi.Elementi.Materiale
                        ' The dialog exposes only the id of the new material, so the full element
                        ' is read back from the archive database before it is copied.
                        elem.RetrieveFromId(Programma.Nome_db, f.idUltimoMaterialeInserito, False)
                        Dim idlocaleNew As Integer
                        Dim nomeNew As String = ""
                        ' Copies the archive element into the relation database File_DB, the
                        ' working copy of the current project. The local id and name variables are
                        ' passed in starting at 0 and an empty string.
                        Archivi.Elementi.clCollezioneMateriali.IniettaElementoLocaleRelazione(elem, File_DB, idlocaleNew, nomeNew, Nothing)
                    End If
                End If

            End If
        End Using
    End Sub

#Region "Intestazione e Generali"

    ''' <summary>
    ''' Lets the user pick the project municipality. It then pushes the choice into zones and
    ''' structures, refreshes the GIS coordinates and the general data panel, and reloads the
    ''' climate for the hourly engine when the dynamic engine is enabled.
    ''' </summary>
    Private Sub MostraComuneRelazione()

        On Error Resume Next
        Generale_controllaChiaveNelProgramma()

        ' An empty relation database name means there is no working project to update, so nothing
        ' is shown.
        If Programma.Nome_dbRelazioneCorrente(FolderTemp) = "" Then Exit Sub

        'Prima di aprire questo form, il controllo Dati Generali si prepara perchè dovrà riprendersi il suo dataGridView tal quale
        If ctrHOME_datiGenerali1.Modificato Then
            ' Pending edits are saved first because New_Load after the dialog reloads the general
            ' data grid. If the save fails, the dialog is not opened, so those edits are never
            ' overwritten.
            If Not ctrHOME_datiGenerali1.Registra(False) Then Exit Sub
        End If

        Dim frm = New ArchiviUI.Comune.frm_Comune(progettoCorrente.Comune)
        ' The dialog works on the engine instance returned by getMotoreH, and the same instance is
        ' later given to Climate_CaricaDatiCalcolo.
        frm.MotoreOrario = getMotoreH()

        If frm.ShowDialog(Me) = DialogResult.OK Then

            clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)

            ' "N2" formats with two decimals, so a sexagesimal latitude of 45.4642 is stored as
            ' "45.46".
            progettoCorrente.CoordinateGISLat = progettoCorrente.istanzaComune.Latitudine_sessagesimale.ToString("N2")
            progettoCorrente.CoordinateGISLon = progettoCorrente.istanzaComune.Longitudine_sessagesimale.ToString("N2")

            ctrHOME_datiGenerali1.New_Load()

            If AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) Then Climate_CaricaDatiCalcolo(frm.MotoreOrario)
        End If

        ' The dialog is not inside a Using block, so it is disposed here on both the OK and the
        ' cancel path.
        frm.Dispose()
        frm = Nothing

    End Sub

    Private Sub btnRelazione_Comune_Click(sender As Object, e As EventArgs) Handles btnRelazione_Comune.Click
        On Error Resume Next


        ' For one specific licence customer code, holding Ctrl while clicking resizes the window
        ' to 1024x700 before the municipality dialog opens.
        If Abilitazione.CodiceClienteStrong = 61375 Then
            If Control.ModifierKeys = Keys.Control Then Me.Size = New Size(1024, 700)
        End If


        MostraComuneRelazione()
    End Sub

    ''' <summary>
    ''' Fills the hourly engine's climate from the base climate file when that file exists. When the
    ''' engine flags modified climate data and a tailored file exists, it then loads the tailored
    ''' file. Otherwise climateTailored becomes an Array.Clone copy of climate.
    ''' </summary>
    Private Sub Climate_CaricaDatiCalcolo(ByVal m As clEN_ISO_DIS_52016)
        On Error Resume Next

        ' A missing base file leaves the engine's current climate unchanged, and the steps below
        ' still run on it.
        If IO.File.Exists(File_ClimaMotoreH) Then m.CaricaClima(File_ClimaMotoreH)

        If m.ModificaDatiClimatici AndAlso IO.File.Exists(File_ClimaTailoredMotoreH) Then
            m.CaricaClima(File_ClimaTailoredMotoreH)
        Else
            m.climateTailored = DirectCast(m.climate.Clone(), Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Climate())
        End If

        ' The schedule is rebuilt from the year of climate entry 336, so this step must come after
        ' the climate is loaded. If the array has fewer than 337 entries, the indexing fails and
        ' On Error skips the update.
        clEN_ISO_DIS_52016.aggiornaSchedule(m.climate(336).year)

    End Sub

#End Region

#Region "Ribbons - funzioni"

#Region "Tab involucro -Sub Tab immissione dati"

    ''' <summary>
    ''' Toggles automatic saving of the envelope. The unchecked state first flushes dispersions and
    ''' writes the drawing to ignew.xml, then marks the envelope tab with an image and a footer note
    ''' and tells the user. The checked state clears the image and restores the plain footer.
    ''' Autosave is held off for the whole change, and under On Error Resume Next the closing
    ''' release still runs after a failure.
    ''' </summary>
    Private Sub btnInvolucro_Salva_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucro_Salva.CheckedChanged
        On Error Resume Next

        IO_AutoSave_InibisciTemporaneo(True)
        newTabInvolucro.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText

        If btnInvolucro_Salva.Checked = False Then
            btnInvolucro_Salva.Tooltip = My.Resources.Resources.Clicca_per_disattivare_il_salv
            btnInvolucro_Salva.Text = My.Resources.Resources.DISATTIVA_il_salvataggio_autom0
            btnInvolucro_Salva.Image = Archivi.My.Resources.Resources.salva_16
            Cursor = Cursors.WaitCursor
            ' Dispersions are refreshed before the fast save so that ignew.xml matches the current
            ' tables.
            AggiornaDispersioni(True)
            CtrDispersioni1.Ig1.IO_SalvaFast(IO.Path.Combine(FolderTemp, "ignew.xml"))

            Cursor = Cursors.Arrow
            newTabInvolucro.Image = My.Resources.PrimaryKeyHS
            Termolog.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, newTabInvolucro, newTabInvolucro.Text, "In questa sezione importi l'intero modello BIM da file IFC oppure lo crei da zero tramite il comodo modellatore BIM integrato; importi da disegni DWG / DXF / PDF, oppure inserisci le dispersioni con input tabellare. Puoi inoltre consultare le prestazioni dell'involucro e visualizzare le verifiche ad esso associate", Archivi.My.Resources.Resources._3D_24, String.Format("{0} ({1})", My.Resources.TabInvolucro_footer, My.Resources.Salvataggio_automatico_disattivato), Nothing)
            MsgBox(My.Resources.Il_salvataggio_automatico_è_di, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        Else
            newTabInvolucro.Image = Nothing
            btnInvolucro_Salva.Tooltip = My.Resources.SALVATAGGIO_AUTOMATICO_DISATTI
            btnInvolucro_Salva.Text = My.Resources.ATTIVA_il_salvataggio_automati
            btnInvolucro_Salva.Image = Archivi.My.Resources.Resources.salva_on_16
            Termolog.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, newTabInvolucro, newTabInvolucro.Text, "In questa sezione importi l'intero modello BIM da file IFC oppure lo crei da zero tramite il comodo modellatore BIM integrato; importi da disegni DWG / DXF / PDF, oppure inserisci le dispersioni con input tabellare. Puoi inoltre consultare le prestazioni dell'involucro e visualizzare le verifiche ad esso associate", Archivi.My.Resources.Resources._3D_24, My.Resources.TabInvolucro_footer, Nothing)
        End If
        ' The tab image and tooltip changed, so both the tab and the whole ribbon are repainted.
        newTabInvolucro.Refresh()
        RibbonControl1.Refresh()

        IO_AutoSave_InibisciTemporaneo(False)
    End Sub


    ''' <summary>
    ''' Opens the bill of materials for the relation database. It stops in the demo version and when
    ''' the gold module is not licensed.
    ''' </summary>
    Private Sub btnInvolucro_Computo_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Computo.Click
        On Error Resume Next
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If
        If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.TERMOLOG_GOLD, True) = False Then Exit Sub

        Generale_controllaChiaveNelProgramma()

        ' Dispersions are refreshed before the dialog reads the relation database, and autosave
        ' stays inhibited until the modal dialog closes.
        AggiornaDispersioni(False)
        IO_AutoSave_InibisciTemporaneo(True)
        Dim FRM = New frmComputoMateriali(Programma.Nome_dbRelazioneCorrente(Me.FolderTemp), Me.FolderTemp, progettoCorrente)
        FRM.ShowDialog()
        FRM.Dispose()
        IO_AutoSave_InibisciTemporaneo(False)
    End Sub

#End Region

    Private Sub btnInvolucro_Disegno_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegno.Click
        On Error Resume Next
        ' A Tag of "A" locks the button, so the click neither flips the state nor reapplies it.
        If btnInvolucro_Disegno.Tag = "A" Then Exit Sub
        btnInvolucro_Disegno_checked = Not btnInvolucro_Disegno_checked
        btnInvolucro_Disegno_CheckedChanged()
    End Sub


    ''' <summary>
    ''' Applies btnInvolucro_Disegno_checked. True shows the drawing editor, enables printing and
    ''' hides Excel import. False shows the table, disables printing, shows Excel import and hides
    ''' automatic overhang calculation. pInvolucroGraficoScelto records which view was chosen.
    ''' </summary>
    Private Sub btnInvolucro_Disegno_CheckedChanged()
        On Error Resume Next

        If btnInvolucro_Disegno_checked Then

            btnInvolucro_Stampa.Enabled = True

            ' Structures are refreshed before the drawing editor is shown, and TornaDispersioni
            ' runs once it is visible.
            CtrDispersioni1.AggiornaStrutture(False)
            CtrDispersioni1.MostraIG(True, False, True)

            CtrDispersioni1.TornaDispersioni()

            ' The table button is unchecked here, so the test below picks the Wizard_ponti_24
            ' image in this branch.
            btnInvolucro_tabella.Checked = False
            btnInvolucro_Disegno.Text = ""
            Tooltip_CreaSuper(btnInvolucro_Disegno, btnInvolucro_Disegno.Text, My.Resources.Mostra_la_tabelle_delle_strutt)
            If btnInvolucro_ImportaExcel IsNot Nothing Then btnInvolucro_ImportaExcel.Visible = False
            If btnInvolucro_CalcoloAggettiAutomatico IsNot Nothing Then btnInvolucro_CalcoloAggettiAutomatico.Visible = True

            btnInvolucro_Livello.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            btnInvolucro_Livello.Text = My.Resources.Livello
            btnInvolucro_Livello.RecalcSize()

            If btnInvolucro_tabella.Checked = True Then
                btnInvolucro_Disegna_Wizard_Ponti.Image = Archivi.My.Resources.Resources.wizard_24
            Else
                btnInvolucro_Disegna_Wizard_Ponti.Image = Archivi.My.Resources.Resources.Wizard_ponti_24
            End If

            btnInvolucro_Disegno.Image = My.Resources.grafico1
            Ribbons_Sistema()

            pInvolucroGraficoScelto = True
        Else
            CtrDispersioni1.MostraIG(False, False, False)

            btnInvolucro_Disegno.Text = ""
            Tooltip_CreaSuper(btnInvolucro_Disegno, btnInvolucro_Disegno.Text, My.Resources.Mostra_l_area_di_disegno_dell_)

            ' The table button is checked here, so the test below picks the wizard_24 image in
            ' this branch.
            btnInvolucro_tabella.Checked = True
            If btnInvolucro_ImportaExcel IsNot Nothing Then btnInvolucro_ImportaExcel.Visible = True
            If btnInvolucro_CalcoloAggettiAutomatico IsNot Nothing Then btnInvolucro_CalcoloAggettiAutomatico.Visible = False

            If btnInvolucro_tabella.Checked = True Then
                btnInvolucro_Disegna_Wizard_Ponti.Image = Archivi.My.Resources.Resources.wizard_24
            Else
                btnInvolucro_Disegna_Wizard_Ponti.Image = Archivi.My.Resources.Resources.Wizard_ponti_24
            End If


            Ribbons_Sistema()
            btnInvolucro_Disegno.Image = My.Resources.tabellare1
            btnInvolucro_Stampa.Enabled = False


            pInvolucroGraficoScelto = False
        End If


        ' The overhang bar is visible only in the table view and only when the project is not
        ' limited to tax bonuses.
        Me.RibbonBarInvolucro_Aggetti.Visible = Not progettoCorrente.SoloBonusFiscali AndAlso Not btnInvolucro_Disegno_checked


        '05/12/2022 cerco di sistemare la cosa dei Bottoni attivi, che in search mode sono "Pressed"...
        RibbonBarInvolucro_Immissione.RecalcLayout()
        ' The layout is recalculated and repainted after the button states change so that the
        ' ribbon shows their new pressed or unpressed look.
        RibbonBarInvolucro_Immissione.Refresh()

    End Sub

    Private Sub btnInvolucro_Seleziona_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Seleziona.Click
        ' Each drawing command from here on only switches the IG editor mode or calls one editor
        ' action. The editor then handles the mouse input that follows.
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_SELEZIONA)
    End Sub

    Private Sub btnInvolucro__Annulla_Click(sender As Object, e As EventArgs) Handles btnInvolucro__Annulla.Click
        CtrDispersioni1.Ig1.Undo()

    End Sub

    Private Sub btnInvolucro_Ripeti_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Ripeti.Click
        CtrDispersioni1.Ig1.Redo()
    End Sub

    Private Sub ButtonItem63_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Zoom_Tutto.Click
        CtrDispersioni1.Ig1.Zoom_Tutto()
    End Sub

    Private Sub ButtonItem66_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Livello.Click
        CtrDispersioni1.Ig1.Edificio_ModificaLivello(True)
    End Sub


    Private Sub btnInvolucro_Modifica_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Modifica.Click
        CtrDispersioni1.Ig1.Modifica_Modifica(True)
    End Sub

    Private Sub btnInvolucro_Cancella_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Cancella.Click
        CtrDispersioni1.Ig1.Modifica_Elimina()

    End Sub

    Private Sub btnInvolucro_SpezzaMuro_Click(sender As Object, e As EventArgs) Handles btnInvolucro_SpezzaMuro.Click
        ' When the button has sub-items, its click only opens them, and wall splitting on the
        ' current selection runs only for the plain button.
        If btnInvolucro_SpezzaMuro.SubItems.Count = 0 Then CtrDispersioni1.Ig1.Modifica_Pareti_SpezzaMuroFromSelezione()
    End Sub

    Private Sub btnInvolucro_Orienta_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Orienta.Click
        CtrDispersioni1.Ig1.Stage_CambiaOrientamentoDisegno()
    End Sub

    Private Sub btnInvolucro_Disegna_Locale_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegna_Locale.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_LOCALE)
    End Sub

    Private Sub btnInvolucro_Disegna_ZonaNon_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegna_ZonaNon.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_ZONANON)
    End Sub


    Private Sub btnInvolucro_Disegno_FromPuntoToLocale_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegno_FromPuntoToLocale.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_RICONOSCI_LOCALE_DAPUNTO)
    End Sub

    Private Sub btnInvolucro_Disegno_FromPuntiToLocale_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegno_FromPuntiToLocale.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_RICONOSCI_LOCALE_DAPUNTI)
    End Sub

    Private Sub btnInvolucro_Disegno_FromPuntoToZNR_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegno_FromPuntoToZNR.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_RICONOSCI_ZNR_DAPUNTO)
    End Sub

    Private Sub btnInvolucro_Disegno_FromPuntiToZNR_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegno_FromPuntiToZNR.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_RICONOSCI_ZNR_DAPUNTI)
    End Sub

    Private Sub btnInvolucro_Disegno_FromDXFToLocale_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegno_FromDXFToLocale.Click

        CtrDispersioni1.Ig1.DXF_FromDXFToLocale()

    End Sub

    Private Sub btnInvolucro_Disegno_FromDXFToZNR_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegno_FromDXFToZNR.Click

        CtrDispersioni1.Ig1.DXF_FromDXFToZNR()

    End Sub

    Private Sub btnInvolucro_Disegna_FotoV_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegna_FotoV.Click
        ' Saving views and thermographic views both require the gold module, and without it the
        ' editor mode is left unchanged.
        If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.TERMOLOG_GOLD, True) = False Then Exit Sub
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.DISEGNA_VISTA_SALVA)
    End Sub

    Private Sub btnInvolucro_Disegna_Term_Click(sender As Object, e As EventArgs) Handles btnInvolucro_Disegna_Term.Click
        If AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.TERMOLOG_GOLD, True) = False Then Exit Sub
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.DISEGNA_VISTA_TERMOGRAFICA)
    End Sub


    Private Sub btnInvolucro_Calcola_Click(sender As Object, e As EventArgs) Handles btnInvolucro_CalcolaOmbre.Click
        On Error Resume Next

        ' Dispersions are rebuilt before the editor refresh so that the shading calculation uses
        ' the current tables.
        AggiornaDispersioni(True)

        CtrDispersioni1.Ig1.Aggiorna(False)
    End Sub

#End Region

    ''' <summary>
    ''' Returns True, and by default shows a message, when the project is an hourly dynamic
    ''' diagnosis. A caller should stop when it gets True. Passing showMsg False gives a silent
    ''' check.
    ''' </summary>
    Private Function FunzioneBloccataPerDiagnosiDinamica(Optional showMsg As Boolean = True) As Boolean
        If progettoCorrente.IsDinamicoOrario = False Then Return False
        If showMsg Then MsgBox("Funziona non disponibile per il tipo di intervento 'Diagnosi energetica con simulazione dinamica'.", vbInformation, My.Resources.Attenzione)
        Return True
    End Function

#Region "Tab Calcolo - Bottoni di calcolo"

    ''' <summary>
    ''' Decides whether calculation is allowed, then runs it. A CerOPro licence is enough. With
    ''' diagnosis plus metering licences, the intervention type must equal nrUIRisultati or 9 and
    ''' the project must not be certification only. With diagnosis alone, only nrUIRisultati is
    ''' accepted, and any other type shows a message and stops.
    ''' </summary>
    Private Sub butCalcolo_Click(sender As Object, e As EventArgs) Handles btnCalcolo.Click
        On Error Resume Next

        Dim abilitatoCalcolo As Boolean = Abilitazione.AbilitatoCerOPro(True)

        If abilitatoCalcolo = False Then

            If Abilitazione.AbilitatoDiagnosi(True) AndAlso Abilitazione.AbilitatoContabilizzazione(True) Then
                abilitatoCalcolo = (progettoCorrente.TipoIntervento_Legge90 = nrUIRisultati OrElse progettoCorrente.TipoIntervento_Legge90 = 9) AndAlso progettoCorrente.SoloCERTIFICAZIONE = False
            End If

        End If

        If abilitatoCalcolo = False Then

            'Se per abilitazione fallisco, controllo se sono un'abilitazione collaudi o diagnosi

            If Abilitazione.AbilitatoDiagnosi(True) Then
                abilitatoCalcolo = (progettoCorrente.TipoIntervento_Legge90 = nrUIRisultati) AndAlso progettoCorrente.SoloCERTIFICAZIONE = False
                If abilitatoCalcolo = False Then
                    'Se manco ind riqualificazione con diagnosi o ind riq edilizia con colllaudi, 

                    MsgBox("Il Modulo DIAGNOSI calcola solo file di progetto con tipologia di intervento 'Diagnosi energetica'.", MsgBoxStyle.Information, My.Resources.Attenzione)
                    Exit Sub
                End If
            End If
        End If

        If abilitatoCalcolo Then

            ' Projects able to run verifications alone first ask whether to run only those. Other
            ' projects go straight to the full calculation.
            If progettoCorrente.Puo_calcolare_verifiche_da_sole Then

                Using frmAC = New frm_SoloVerifiche() With {.TopMost = True}

                    ' The dispersion table is saved before the dialog so that the calculation and
                    ' verifications read the current data.
                    CtrDispersioni1.TabellaDispersioni_Salva(False)

                    frmAC.ShowDialog()

                    SoloVerifiche = frmAC.SoloVerifiche

                    If Not SoloVerifiche Then

                        ' On cancel, no new calculation runs. The last results are reloaded into
                        ' the grid, and the detailed Legge 90 grid is loaded only when its XML
                        ' file exists.
                        If frmAC.cancel Then
                            GridCalcolo_Carica_Ultimo_Calcolo_Effettuato(CtrHOME_Risultati1.GrigliaIndiciERendimenti, False)
                            'se esiste un file grid90, questa funzione gestisce tutto col massimo della verbosità

                            If IO.File.Exists(fileRisultati_Griglia90_XML) Then
                                Grid90_Carica_Ultimo_Calcolo_Effettuato()
                            End If

                        Else
                            ' After a full run, the detail view opens when errors were found and
                            ' the main results view opens otherwise.
                            CtrHOME_Risultati1.Legge90_Show(True)

                            If CtrHOME_Risultati1.CiSonoErrori Then
                                CtrHOME_Risultati1.Legge90_SelezioneDettagli()
                            Else
                                CtrHOME_Risultati1.Legge90_SelezioneRisultatiPrincipali()
                            End If
                            CtrHOME_Risultati_CalcoloTutto(False, False)
                        End If
                    Else

                        ' For verifications only, the dialog's GUID is kept and the current decree
                        ' is recorded as the one last calculated. The Verifiche tab is then opened
                        ' and its verification routine is called directly.
                        plastGUIDCened2 = frmAC.GuidUI

                        progettoCorrente.DecretoUltimoCalcolo = progettoCorrente.Decreto


                        newTabVerifiche.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                        btnVerifica_Click(Nothing, EventArgs.Empty)
                    End If

                End Using

            Else
                CtrHOME_Risultati_CalcoloTutto(False, False)
            End If

        Else

            ' Reached only when no licence path above allowed the calculation.
            MsgBox(My.Resources.Il_calcolo_in_questa_scheda_è_, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub

        End If
    End Sub


    Private Sub butCalcolo_RisultatiInvolucro_Click(sender As Object, e As EventArgs) Handles butCalcolo_RisultatiInvolucro.Click

        On Error Resume Next

        ' TestSB gates the results. When it fails, nothing is calculated.
        If TestSB() = False Then Exit Sub

        Dim NodoTermico As String = ""


        ' Computes the envelope results for all parts, starting from an empty thermal node name.
        Calcolo_Risultati_Involucro(NodoTermico, ClGlobal.E_QUANTO_CALCOLO.TUTTO)

    End Sub


    Private Sub butCalcolo_RisultatiEnergiaPrimaria_Click(sender As Object, e As EventArgs) Handles butCalcolo_RisultatiEnergiaPrimaria.Click
        On Error Resume Next

        If TestSB() = False Then Exit Sub

        ' Shows the 2013 results tables opened at the primary energy view, after the same TestSB
        ' check as the envelope results.
        MostraTabellaRisultati2013(frmTabelleRisultati_2013.E_COSA.Energia_Primaria)

    End Sub



#End Region

#Region "Tab Verifiche - Bottoni di calcolo"

    Private Sub btnVerifica_Click(sender As Object, e As EventArgs) Handles btnVerifica.Click
        On Error Resume Next
        ' When the full recalculation of deductions reports failure, the tab selection is left
        ' unchanged. For Superbonus projects the Bonus tab is brought to the front.
        If ctrDetrazioni.CalcolaTutto = False Then Exit Sub


        If progettoCorrente.SuperBonus Then
            ctrDetrazioni.SelectedTab = BonusFiscali.ctrDetrazioni.E_TAB_DETRAZIONI.Bonus
        End If

    End Sub

    Private Sub btnDetrazioni_Click(sender As Object, e As EventArgs) Handles btnDetrazioni.Click
        On Error Resume Next

    End Sub

    Private Sub btnValutazioneBonus_Click(sender As Object, e As EventArgs) Handles btnValutazioneBonus.Click
        On Error Resume Next
        ctrDetrazioni.ValutaBonus()
    End Sub

    ''' <summary>
    ''' Both the calculation ribbon and the verification ribbon use this handler to show the
    ''' calculation engine.
    ''' </summary>
    Private Sub btnVerifiche_Motore_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Motore.Click, btnVerifiche_Motore.Click
        CtrHOME_Risultati_MostraMotoreCalcolo()

    End Sub

    Private Sub btnVerifiche_Opzioni_Click(sender As Object, e As EventArgs) Handles btnVerifiche_Opzioni.Click
        ctrDetrazioni.MostraOpzioniVerifiche(True)
    End Sub


    Private Sub btnVerifiche_Esporta_Click(sender As Object, e As EventArgs) Handles btnVerifiche_Esporta.Click
        ' When AutoExpandOnClick is set, the click only opens the drop-down with the export
        ' choices. Otherwise the button acts as the single export.
        If btnVerifiche_Esporta.AutoExpandOnClick Then Exit Sub
        btnVerifiche_EsportazioneSingola_Click(sender, e)
    End Sub

    Private Sub btnVerifiche_EsportazioneSingola_Click(sender As Object, e As EventArgs) Handles btnVerifiche_EsportazioneSingola.Click
        ctrDetrazioni.Esporta()
    End Sub

    Private Sub btnVerifiche_EsportazioneCompleta_Click(sender As Object, e As EventArgs) Handles btnVerifiche_EsportazioneCompleta.Click
        ctrDetrazioni.EsportaCompleta()
    End Sub

    Private Sub btnVerifiche_Stampa_Click(sender As Object, e As EventArgs) Handles btnVerifiche_Stampa.Click
        ctrDetrazioni.Stampa()
    End Sub

#End Region

    ''' <summary>
    ''' Runs only while btnInvolucro_Salva is checked. It rebuilds dispersions and then propagates
    ''' municipality, zones and structures into the working data.
    ''' </summary>
    Private Sub ctrDetrazioni_CalcolaDispersioni(sender As Object, e As EventArgs) Handles ctrDetrazioni.CalcolaDispersioni
        On Error Resume Next
        If btnInvolucro_Salva.Checked Then
            AggiornaDispersioni(True)
            clDati.AggiornaDati_Comune_Zone_Strutture(Me.FolderTemp, progettoCorrente, False)
        End If

    End Sub

    Private Sub ctrDetrazioni_CambiateOpzioniProgetto(sender As Object, e As EventArgs) Handles ctrDetrazioni.CambiateOpzioniProgetto
        'Sostanzialmente qui abbiamo cambiato il progetto permettendo, tra le altre cose, anche di cambiare la coppia decreto; hp progetto in DB; poi calcolo le verifiche e cambio gli output; mi copio UI in DB, poi come fossimo in lettura, resetto l'ui lavorando e mostrando su progettoCorrente
        On Error Resume Next
        ' Reloads the whole interface from progettoCorrente after the deduction control changes
        ' project options.
        Relazione_aggiornaTuttoCon_ProgettoCorrente(False)

    End Sub

    ''' <summary>
    ''' Sets the export button for the selected deduction tab. Bonus and Massimali leave it
    ''' disabled. Verifiche and Verifiche90 enable it as a drop-down with single or complete export.
    ''' Calcolo enables it so that a click goes straight to the single export.
    ''' </summary>
    Private Sub ctrDetrazioni_SelezionatoTab(tab As BonusFiscali.ctrDetrazioni.E_TAB_DETRAZIONI) Handles ctrDetrazioni.SelezionatoTab
        On Error Resume Next
        btnVerifiche_Esporta.Enabled = False
        Select Case tab
            Case BonusFiscali.ctrDetrazioni.E_TAB_DETRAZIONI.Bonus
            Case BonusFiscali.ctrDetrazioni.E_TAB_DETRAZIONI.Massimali
            Case BonusFiscali.ctrDetrazioni.E_TAB_DETRAZIONI.Verifiche
                btnVerifiche_Esporta.Enabled = True
                btnVerifiche_Esporta.AutoExpandOnClick = True

            Case BonusFiscali.ctrDetrazioni.E_TAB_DETRAZIONI.Verifiche90
                btnVerifiche_Esporta.Enabled = True
                btnVerifiche_Esporta.AutoExpandOnClick = True
            Case BonusFiscali.ctrDetrazioni.E_TAB_DETRAZIONI.Calcolo
                btnVerifiche_Esporta.Enabled = True
                btnVerifiche_Esporta.AutoExpandOnClick = False
        End Select
    End Sub

End Class
