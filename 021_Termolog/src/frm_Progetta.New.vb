' Sets up and drives an editing form for one opaque structure. The constructor records the context
' it was opened with (database name, current project, owner window, whether the structure is
' already used in dispersions) and decides from that context which tabs, panels and controls stay
' visible or enabled. It then builds the structure, boundary-condition and drawing objects and
' starts loading materials on a background worker. The Shown handler does the work that needs a
' laid-out window: restoring splitters, computing missing boundary conditions, running the
' calculation and sizing the ribbon bars. pModificato and dataListener both track unsaved edits,
' and FormClosing asks for confirmation when either reports a change.
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports Syncfusion.Grid
Imports log = RensaTra.LogicalError
Imports RensaTra.Controlli
Imports System.ComponentModel
Imports Syncfusion.Windows.Forms.Grid
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports devDept.Eyeshot.Entities
Imports System.Windows.Forms.DataVisualization.Charting
Imports devDept.Eyeshot
Imports System.Xml.Serialization
Imports System.Drawing
Imports DevComponents.Collections
Imports DevComponents.DotNetBar.Rendering
Imports devDept.Geometry
Imports RensaTra.HelperUserControl
Imports TERMOLOG.Archivi.Glaser
Imports devDept.Eyeshot.Entities.Mesh
Imports TERMOLOG.Archivi.Draw
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti


Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' The order of steps matters. InitializeComponent must run before any control is touched, and
    ''' the listener is suspended before controls are filled so that setup values are not taken as
    ''' user edits. Visibility is decided in layers, and later checks override earlier ones, with
    ''' the glass check last.
    ''' </summary>
    Public Sub New(folder As String, _IDStruttura As Integer, _CategoriaStruttura_perNuovo_COMBO As String, _nomeDb As String, _progettoCorrente As clProgetto, _
                   _Owner As Form, _StrutturaUtilizzataNelleDispersioni As Boolean, _oggettoDispersioni As ctrDispersioni, Optional _SoloVetro As Boolean = False, _
                   Optional _Struttura As Archivi.Elementi.Opaca = Nothing, Optional _nome As String = "", Optional _verso As String = "")

        ' With On Error Resume Next, any runtime error jumps to the next statement, so a failing
        ' setup step does not stop the following ones and the form still opens.
        On Error Resume Next
        ' FolderTemp is stored first because the Opaca, DrawOpaca and, outside the general
        ' archive, the boundary-condition database are all built from it further down.
        FolderTemp = folder


        ' The wait cursor stays on for the whole setup and is set back to Default just before the
        ' listener is activated.
        Me.Cursor = Cursors.WaitCursor

        SoloVetro = _SoloVetro


        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' The documents tab is removed here in every case; the later removal in the bonus-only
        ' branch checks Contains first, so it does not fail on this page.
        TabControlAdvMain.TabPages.Remove(TabPageAdvDocumenti)

        ' Abilitazione automatica ai cambiamenti
        dataListener = New DataChangeListener()
        ' The form registers itself so the listener can watch its controls. It is suspended at
        ' once so the many values set below are not recorded as changes.
        dataListener.RegistraControllo(Me)
        dataListener.SospendiListener()

        ' The size is picked from the screen working area. Example: 1920x1040 gives 1200x800,
        ' 1366x728 gives 1200x680 and 1280x1024 gives 1035x680, because a width of 1300 or less
        ' skips the height check.
        If My.Computer.Screen.WorkingArea.Width > 1300 Then
            If My.Computer.Screen.WorkingArea.Height > 900 Then
                Me.Size = New Size(1200, 800)
            Else
                Me.Size = New Size(1200, 680)
            End If
        Else
            Me.Size = New Size(1035, 680)
        End If

        nomeDb = _nomeDb

        progettoCorrente = _progettoCorrente ' progetto

        IDStruttura = _IDStruttura

        CategoriaStruttura_perNuovo_COMBO = _CategoriaStruttura_perNuovo_COMBO

        Me.Owner = _Owner

        Strumenti.RibbonControl.initExpandable(ExpandablePanelDatiGenerali, True, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelTrasmittanza, True, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelComputo, False, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelSfasamentoRisultati, True, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelSfasamentoTabella, False, True, True)

        Strumenti.RibbonControl.initExpandable(ExpandableDinamico, True, True, True)
        ExpandableDinamico.Expanded = False
        Strumenti.RibbonControl.initExpandable(ExpandableDinamicoNaevlarix, True, True, True)

        ToolStrip1.Renderer = New MyRendererToolbarPiatta

        SuperTooltip = New DevComponents.DotNetBar.SuperTooltip
        Tooltip_InitSuperTooltip(SuperTooltip)

        tipIntervento.SetMsgTip(File_Tooltip(), "000061_Strutture_VerificaHprimoT", Folder_ImmaginiHelp())
        tipVerificheAuto.SetMsgTip(File_Tooltip(), "000062_Strutture_SottoporreVerifica", Folder_ImmaginiHelp())

        HelperTextBox.InitNumericTextbox(txtCip, 100, 2, 0)
        HelperTextBox.InitNumericTextbox(txtCostoMite, Single.MaxValue, 2, 0)
        HelperTextBox.InitNumericTextbox(txtCostoNonMite, Single.MaxValue, 2, 0)
        HelperTextBox.InitNumericTextbox(txtCostoIVA, Single.MaxValue, 2, 0)

        ' STRUTTURA UTILIZZATA NELLE DISPERSIONI?
        StrutturaUtilizzataNelleDispersioni = _StrutturaUtilizzataNelleDispersioni
        oggettoDispersioni = _oggettoDispersioni

        ' The comparison ignores case: a name of "ARCHIVIO.db" against "archivio.db" sets the
        ' flag. The flag then drives the share button, the tooltips, the locked combos and the
        ' source of the boundary conditions.
        LavoroSuArchivioGenerale = nomeDb.ToLower = Nome_db().ToLower

        btnCondividi.Visible = LavoroSuArchivioGenerale

        ' Inside the general archive the certifier view depends only on the AbilitazioneCache
        ' check. Inside a project it is on only for certification-only projects that are not
        ' SuperBonus.
        If LavoroSuArchivioGenerale Then 'struttura bloccata nell'AU
            VisualizzaComeCERTIFICATORE = Not AbilitazioneCache.Cache.AbilitatoCerOPro(True)
        Else
            VisualizzaComeCERTIFICATORE = progettoCorrente.SoloCERTIFICAZIONE AndAlso Not progettoCorrente.SuperBonus
        End If
        ExpandablePanelTrasmittanza.Visible = Not VisualizzaComeCERTIFICATORE
        tipVerificheAuto.Visible = Not LavoroSuArchivioGenerale
        tipIntervento.Visible = Not LavoroSuArchivioGenerale

        If Not progettoCorrente Is Nothing Then PanelIntervento.Visible = Not progettoCorrente.SoloCERTIFICAZIONE

        ' Inside a project, a structure already used in dispersions keeps its direction, type and
        ' layout fixed, and the padlock button is shown only in exactly that case.
        If Not LavoroSuArchivioGenerale And StrutturaUtilizzataNelleDispersioni Then
            cmbDisperdeVerso.Enabled = False
            cmbTipo.Enabled = False
            cmbDisposizione.Enabled = False
        End If
        ButLucchetto.Visible = Not LavoroSuArchivioGenerale And StrutturaUtilizzataNelleDispersioni

        ' The structure object is built from progettoCorrente even in the general archive, where
        ' that project can be Nothing.
        p_Struttura = New Archivi.Elementi.Opaca(progettoCorrente, FolderTemp)

        ' In the general archive the conditions come from Nome_db(), with the commune taken from
        ' the saved GlaserComune setting when there is no project. Inside a project they come from
        ' the database given by Nome_dbRelazioneCorrente for FolderTemp, using the project's
        ' commune.
        If LavoroSuArchivioGenerale Then
            If progettoCorrente Is Nothing Then
                p_Cc = New Archivi.Glaser.CondizioniAlContorno(Nome_db(), My.Settings.GlaserComune)
            Else
                p_Cc = New Archivi.Glaser.CondizioniAlContorno(Nome_db(), progettoCorrente.Comune)
            End If
        Else
            p_Cc = New Archivi.Glaser.CondizioniAlContorno(Nome_dbRelazioneCorrente(FolderTemp), progettoCorrente.Comune)
        End If

        p_VerificaDiGlaser = New Archivi.Glaser.VerificaGlaser
        p_DisegnoOpaca = New Draw.DrawOpaca(progettoCorrente, FolderTemp)
        ClGlobal.RiempiComboAnno(cmbAnno)
        ClGlobal.RiempiComboConLimitiNormativeEUtente(cmbLimiti, Archivi.LimitiENormative.TESTI_LimitiNormativeELimitiUtente)

        initForm()

        p_OrdinamentoMat = enum_OrdinaMateriale.Descrizione

        If VisualizzaComeCERTIFICATORE Then TabControlAdvMain.TabPages.Remove(TabPageAdvSfasa)
        Panel_RelX.Visible = Not VisualizzaComeCERTIFICATORE AndAlso LavoroSuArchivioGenerale
        Panel_ChkVerifiche.Visible = Not VisualizzaComeCERTIFICATORE

        PanelOrientamento_Visibile()

        btnVERIFICA.Visible = Not VisualizzaComeCERTIFICATORE

        ' The Or keeps every option bit already set and adds only this one.
        foglio.Model.Options.ControllerOptions = foglio.Model.Options.ControllerOptions Or 8 ' abilito DOPPIO click

        ' The intervention type sets four controls together. Involucro and the window replacements
        ' enable insulation and automatic checks but lock chkIntervento. RiqualificazioneSrenili
        ' enables all of them. New installation and the other listed types enable only
        ' chkIntervento. Any other type disables all four. Without a project the designer states
        ' remain.
        If Not progettoCorrente Is Nothing Then
            Select Case progettoCorrente.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.Involucro, clProgetto.E_INTERVENTI_LEGGE90.Sostituzione_infissi, clProgetto.E_INTERVENTI_LEGGE90.Sostituzione_parziale_infissi
                    CmbIsolamento.Enabled = True
                    lblisolamento.Enabled = True

                    chkIntervento.Enabled = False
                    chkVerificheAutomatiche.Enabled = True
                Case clProgetto.E_INTERVENTI_LEGGE90.RiqualificazioneSrenili

                    CmbIsolamento.Enabled = True
                    lblisolamento.Enabled = True

                    chkIntervento.Enabled = True
                    chkVerificheAutomatiche.Enabled = True
                Case clProgetto.E_INTERVENTI_LEGGE90.Nuova_installazione, clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria, clProgetto.E_INTERVENTI_LEGGE90.Contabilizzazione_individuale, clProgetto.E_INTERVENTI_LEGGE90.VariazFunzImpianto
                    CmbIsolamento.Enabled = False
                    lblisolamento.Enabled = False
                    chkIntervento.Enabled = True
                    chkVerificheAutomatiche.Enabled = False
                Case Else
                    lblisolamento.Enabled = False
                    CmbIsolamento.Enabled = False
                    chkIntervento.Enabled = False
                    chkVerificheAutomatiche.Enabled = False

            End Select
        End If

        PanelCip.Visible = Not VisualizzaComeCERTIFICATORE

        ' In the certifier view the CAM tab is removed. The Enabled flag on the next line is still
        ' set on the page object either way.
        If VisualizzaComeCERTIFICATORE Then TabControlAdvMain.TabPages.Remove(TabPageAdvCAM)

        TabPageAdvCAM.Enabled = AbilitazioneCache.Cache.AbilitatoCAM(True)

        ' The checkbox text gets the newer decree reference when there is no project or the
        ' project has DataDIA_CAM2022 set, and the older one otherwise.
        If progettoCorrente Is Nothing OrElse progettoCorrente.DataDIA_CAM2022 Then
            chkDisCAM.Text &= " (punto 2.4.14 Decreto 23/06/2022)"
        Else
            chkDisCAM.Text &= " (punto 2.4.1 DM 11/10/2017)"
        End If

        ' PanelCC is hidden by default. The branch below shows it only inside a project that is
        ' bonus-only or SuperBonusCertificatore, and that same branch hides documents and
        ' transmittance and removes the RC, CAM, acoustics and documents tabs.
        PanelCC.Visible = False

        If Not LavoroSuArchivioGenerale Then
            If Not progettoCorrente Is Nothing Then
                If progettoCorrente.SoloBonusFiscali OrElse progettoCorrente.SuperBonusCertificatore Then

                    btnDocumenti.Visible = False
                    ExpandablePanelTrasmittanza.Visible = False

                    PanelCC.Visible = True

                    If TabControlAdvMain.TabPages.Contains(TabPageAdvRC) Then TabControlAdvMain.TabPages.Remove(TabPageAdvRC)

                    If TabControlAdvMain.TabPages.Contains(TabPageAdvCAM) Then TabControlAdvMain.TabPages.Remove(TabPageAdvCAM)
                    If TabControlAdvMain.TabPages.Contains(TabPageAdvAcustica) Then TabControlAdvMain.TabPages.Remove(TabPageAdvAcustica)
                    If TabControlAdvMain.TabPages.Contains(TabPageAdvDocumenti) Then TabControlAdvMain.TabPages.Remove(TabPageAdvDocumenti)

                End If
            End If
        End If
        ' SuperBonus shows the transmittance panel again, overriding both the certifier-view hide
        ' and the bonus-only hide above.
        If Not progettoCorrente Is Nothing Then
            If progettoCorrente.SuperBonus Then ExpandablePanelTrasmittanza.Visible = True
        End If

        ' This check runs after every other visibility rule, so for a glass structure the
        ' transmittance panel ends hidden whatever was decided before.
        If Struttura_isVetro(True) Then
            ExpandablePanelTrasmittanza.Visible = False
            initFormPerVetro()
        End If
        mostraNascondiPannelloVerifiche()
        mostraNascondiPannelloComputo()

        Me.Cursor = Cursors.Default

        ' From here on, edits are recorded, including anything done while the grid is set up.
        ' Shown calls ResetListener at its end, so only later edits count.
        dataListener.AttivaListener()

        PanelMateriali_Aggiorna.Visible = Not LavoroSuArchivioGenerale

        Struttura_initGrid()

        ' Carico Materiali
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Each ribbon bar is sized to its visible items: a base of 6 pixels plus each visible item's
    ''' width plus 1. Example: visible buttons 50, 50 and 40 wide give 6 + 51 + 51 + 41 = 149. This
    ''' is called at the end of Shown, after visibility has been settled.
    ''' </summary>
    Private Sub sistemaRibbons()
        Dim maxWidth As Integer = 6

        If btnNuovo.Visible Then maxWidth += btnNuovo.Size.Width + 1
        If btnSalva.Visible Then maxWidth += btnSalva.Size.Width + 1
        If btnDuplica.Visible Then maxWidth += btnDuplica.Size.Width + 1
        If btnCondividi.Visible Then maxWidth += btnCondividi.Size.Width + 1
        If ButtonItem3.Visible Then maxWidth += ButtonItem3.Size.Width + 1
        If ButtonItem4.Visible Then maxWidth += ButtonItem4.Size.Width + 1

        RibbonBarFile.Width = maxWidth
        RibbonBarFile.RecalcLayout()

        maxWidth = 6
        If butToolAggiungi.Visible Then maxWidth += butToolAggiungi.Size.Width + 1
        If butToolElimina.Visible Then maxWidth += butToolElimina.Size.Width + 1
        If butToolDuplica.Visible Then maxWidth += butToolDuplica.Size.Width + 1
        If butToolDopo.Visible Then maxWidth += butToolDopo.Size.Width + 1
        If butToolPrima.Visible Then maxWidth += butToolPrima.Size.Width + 1
        If btnInverti.Visible Then maxWidth += btnInverti.Size.Width + 1
        If btnEqv.Visible Then maxWidth += btnEqv.Size.Width + 1


        If btnModifica.Visible Then maxWidth += btnModifica.Size.Width + 1
        If btnFind.Visible Then maxWidth += btnFind.Size.Width + 1
        If btnSostiuisci.Visible Then maxWidth += btnSostiuisci.Size.Width + 1


        If ItemContainer1.Visible Then maxWidth += ItemContainer1.Size.Width + 1
        If btnNuovoMateriale.Visible Then maxWidth += btnNuovoMateriale.Size.Width + 1


        RibbonBarGeometria.Width = maxWidth
        RibbonBarGeometria.RecalcLayout()


        maxWidth = 6
        If ItemContainer2.Visible Then maxWidth += ItemContainer2.Size.Width + 1
        If btnRisultatiTrombe.Visible Then maxWidth += btnRisultatiTrombe.Size.Width + 1
        If btnRELAZIONE.Visible Then maxWidth += btnRELAZIONE.Size.Width + 1

        If btnDocumenti.Visible Then maxWidth += btnDocumenti.Size.Width + 1

        RibbonBarVerifiche.Width = maxWidth
        RibbonBarVerifiche.RecalcLayout()


    End Sub
    ''' <summary>
    ''' pEsci is True from construction until Shown clears it, so the sizing done in the constructor
    ''' does not trigger a row layout before the form is ready.
    ''' </summary>
    Private Sub frm_Progetta_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        If pEsci Then Exit Sub
        If foglio Is Nothing Then Exit Sub
        Struttura_SistemaRighe()
        Me.Refresh()
        foglio.Refresh()
        SplitContainerSfasamento.Refresh()

    End Sub


    ''' <summary>
    ''' The splitters are saved as "left|right panel width", where the right width is
    ''' SplitContainerRight.Width minus its SplitterDistance. Example: left 300, width 1000,
    ''' distance 700 gives "300|300". Settings are written before the question, so they are saved
    ''' even when the close is cancelled.
    ''' </summary>
    Private Sub frm_Progetta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        Set_Opzioni_Opaca(SplitContainerLeft.SplitterDistance.ToString & "|" & (SplitContainerRight.Width - SplitContainerRight.SplitterDistance).ToString)

        My.Settings.strutture_sost_mat = btnSost_Sost.Checked
        My.Settings.Save()

        ' Answering Yes clears both trackers, so a second FormClosing for the same close does not
        ' ask again.
        If pModificato OrElse dataListener.IsDataChanged Then
            If MsgBox(Msgbox_Abbandonare(), MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            Else
                pModificato = False
                dataListener.ResetListener()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter with exactly Shift or exactly Ctrl saves, since ModifierKeys is compared for equality
    ''' and Ctrl+Shift+Enter does not match. This check comes before the search-box check, so it
    ''' also works while searching.
    ''' </summary>
    Private Sub frm_Progetta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next

        If e.KeyCode = Keys.Enter And (Control.ModifierKeys = Keys.Shift Or Control.ModifierKeys = Keys.Control) Then
            btnSalva.RaiseClick(eEventSource.Code)
        Else
            ' While the material search box has focus, all the other shortcuts are skipped so that
            ' typed letters reach the box.
            If txtCercaMateriali.Focused Then Exit Sub

            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()
                Case Keys.D
                    If e.Control Then btnDuplica.RaiseClick(eEventSource.Code)
                Case Keys.F5
                    TabControlAdvMain.SelectedIndex = 3
                Case Keys.F12
                    If e.Shift Then
                        btnSalva.RaiseClick(eEventSource.Code)
                    End If
                Case Keys.Y
                    If e.Control Then Struttura_DeleteRiga(foglio.CurrentCell.RowIndex)

                Case Keys.Add
                    butToolDopo.RaiseClick(eEventSource.Code)
                Case Keys.Subtract
                    butToolPrima.RaiseClick(eEventSource.Code)
                Case Keys.Insert
                    butToolAggiungi.RaiseClick(eEventSource.Code)
                Case Keys.G
                    If e.Control Then btnVERIFICA.RaiseClick(eEventSource.Code)
                Case Keys.N
                    If e.Control Then
                        btnSalva.RaiseClick(eEventSource.Code)
                        Struttura_Nuova()
                    End If

                ' PageUp moves 5 rows only when the result stays above 0: from row 8 it goes to 3,
                ' and from row 5 it stays put. PageDown moves 5 rows down without a check.
                Case Keys.Prior
                    If foglio.CurrentCell.RowIndex - 5 > 0 Then foglio.CurrentCell.MoveTo(foglio.CurrentCell.RowIndex - 5, foglio.CurrentCell.ColIndex)

                Case Keys.Next
                    foglio.CurrentCell.MoveTo(foglio.CurrentCell.RowIndex + 5, foglio.CurrentCell.ColIndex)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Any key press marks the form as modified, even in the name box. Outside the name box and
    ''' TabInfo, both '.' (46) and ',' (44) become Sep_Dec. Example: with Sep_Dec ",", typing "."
    ''' inserts ",".
    ''' </summary>
    Private Sub me_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        On Error Resume Next
        pModificato = True
        If txtNome.Focused Then Exit Sub
        If TabInfo.Focused Then Exit Sub
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Sep_Dec) Then
                e.KeyChar = CChar(Sep_Dec)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saved splitter options are applied only when they contain "|". The left value is used only
    ''' above 50, and a right width outside 100..400 becomes 400. Example: "300|550" puts the left
    ''' splitter at 300 and makes the right panel 400 wide.
    ''' </summary>
    Private Sub frm_Progetta_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        RibbonBarFile.RecalcLayout()
        RibbonBarGeometria.RecalcLayout()
        RibbonBarVerifiche.RecalcLayout()

        ExpandablePanelTrasmittanza.Expanded = False

        Application.DoEvents()

        Dim s As String = Get_Opzioni_Opaca()
        If s <> "" AndAlso s.Contains("|") Then
            Dim t As Integer = s.Split("|")(0)
            If t > 50 Then SplitContainerLeft.SplitterDistance = t
            Dim t2 As Integer = s.Split("|")(1)
            If t2 > 400 Or t2 < 100 Then t2 = 400
            SplitContainerRight.SplitterDistance = SplitContainerRight.Width - t2
        Else
            SplitContainerRight.SplitterDistance = SplitContainerRight.Width - SplitContainerLeft.SplitterDistance
        End If


        ' The Tag makes the rest run only once. A Nothing Tag compares equal to "" in VB, so the
        ' first Shown goes on, and "A" blocks the later runs.
        If SplitContainerSfasamento.Tag <> "" Then Exit Sub

        SplitContainerSfasamento.SplitterDistance += 1
        SplitContainerSfasamento.Tag = "A"

        ' A saved structure (ID above 0) with no stored boundary conditions has them recomputed,
        ' with P_nonfarloora raised only for the duration of that call.
        If IDStruttura > 0 Then
            If Not CondizioniAlContorno.HaCC(nomeDb, IDStruttura) Then
                P_nonfarloora = True
                Calcolo_ricalcolaCondizioniContorno(False)
                P_nonfarloora = False
                pEsci = False
            End If
        End If

        Immagine_Anteprima(txtImmagineAlternativa.Text)

        txtNome.Focus()

        pEsci = False

        ' The calculation fills derived values, so pModificato is cleared right after it and does
        ' not count them as user edits.
        Calcolo_Calcola(False)

        'da qua in avanti ho gia' caricato tutti i valori inseriti dall'utente, poi verranno valorizzati automaticamente e non sono considerati cambiamenti da  parte dell'utente
        pModificato = False


        ' A new glass structure that already has layers counts as modified, so closing without
        ' saving asks for confirmation.
        If Struttura_isVetro(False) And IDStruttura = 0 And Struttura_dammiLastRow() > 0 Then pModificato = True

        ' Duplicate or improve mode appends a suffix to the name and sets IDStruttura to 0. The
        ' title is set only in the normal case, for example "Parete: Muro [→ Esterno]".
        If DevoDuplicare OrElse DevoMigliorare Then

            If DevoDuplicare Then
                txtNome.Text &= My.Resources._DUPLICATA
            Else
                txtNome.Text &= " " & My.Resources._MIGLIORATA
            End If
            IDStruttura = 0
        Else
            Me.Text = String.Format("{0}: {1} [{2} {3}]", cmbTipo.Text, txtNome.Text, "→"c, cmbDisperdeVerso.Text)

        End If

        ' Grid columns 10 and 11 are hidden whenever chkMuroTrombe is unchecked.
        foglio.HideCols.SetRange(10, 11, Not chkMuroTrombe.Checked)

        AbilitaTasti()

        ItemContainer2.RecalcSize()
        dataListener.ResetListener()

        sistemaRibbons()

    End Sub

    ''' <summary>
    ''' The material tree and the background worker are created here rather than by the designer,
    ''' and WithEvents lets handlers attach to them.
    ''' </summary>
    Friend WithEvents TWElencoMateriali As New AdvTree
    Friend WithEvents BackgroundWorker1 As New BackgroundWorker


    ''' <summary>
    ''' The light border is the normal cell border, and the darker, medium-weight border is the
    ''' closing border.
    ''' </summary>
    Private bordoscuro As New GridBorder(GridBorderStyle.Solid, System.Drawing.Color.FromArgb(208, 208, 208))
    Private bordoChiusura As New GridBorder(GridBorderStyle.Solid, System.Drawing.Color.FromArgb(64, 64, 64), GridBorderWeight.Medium)

    Private nomeOpacaAlCaricamento As String = ""
    Public p_IndiceZonaComune As Integer = -1

    Public HoRegistrato_Cancellato_Qualcosa As Boolean = False


    Friend StrutturaUtilizzataNelleDispersioni As Boolean = False
    Friend oggettoDispersioni As ctrDispersioni = Nothing


    ''' <summary>
    ''' This starts True so Resize does nothing until Shown sets it to False.
    ''' </summary>
    Private pEsci As Boolean = True

    Private ControllareComuneELimiti As Boolean = False


    ''' <summary>
    ''' Field initializers run before the constructor body, so the image folder is read when the
    ''' form object is created.
    ''' </summary>
    Private p_cartellaImmagini As String = Folder_Immagini()


    Friend ModalitàVeloce As Boolean = False
    Private ascoltaEventoDisegnoCompletato As Boolean = False


    ''' <summary>
    ''' -1 is the value kept until something sets a direction.
    ''' </summary>
    Friend versoDispDefault As Integer = -1
    ''' <summary>
    ''' These string collections start empty with each form instance.
    ''' </summary>
    Private srangeKm As New Specialized.StringCollection
    Private pPercorsi As New AutoCompleteStringCollection
    Private pMateriali2 As New AutoCompleteStringCollection

End Class
