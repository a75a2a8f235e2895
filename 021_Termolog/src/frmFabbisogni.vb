' Shows calculation results in a tab control of up to five pages, each filled on demand with its
' own ctrDISPERSIONI_Fabbisogno set to a different E_COSA mode. On Load the project flags decide
' which pages are hidden. On Shown the page requested through SelectedTab is built, and each later
' page change either reloads a control already built or builds it through Mostra. The ctr fields
' and the fatto flags are the shared state: a control is created once, reused on every visit and
' disposed when the form closes. The export and print buttons act on the control of the current
' page, found through IndiceTab.
Imports Syncfusion.Windows.Forms.Grid
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.Editors.DateTimeAdv
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Strumenti

Public Class frmFabbisogni
    Inherits RensaTra.LogicalForm
    ''' <summary>
    ''' The ordinals 0 to 4 are the Case values used by every Select in this form and the values
    ''' IndiceTab returns, so the members must keep this order.
    ''' </summary>
    Public Enum E_TAB
        INVOLUCRO
        PROGETTO_INVERNALE
        PROGETTO_ESTIVO
        ILLUMINAZIONE
        FLDM
    End Enum
    ''' <summary>
    ''' One control per page, created on the first Mostra for that page and left Nothing until then,
    ''' which is why the closing handler checks each one.
    ''' </summary>
    Dim ctrFabbisogno As ctrDISPERSIONI_Fabbisogno
    Dim ctrProgetto_H As ctrDISPERSIONI_Fabbisogno
    Dim ctrProgetto_C As ctrDISPERSIONI_Fabbisogno
    Dim ctrIlluminazione As ctrDISPERSIONI_Fabbisogno
    Dim ctrFLDm As ctrDISPERSIONI_Fabbisogno
    ''' <summary>
    ''' Each flag turns True at the end of the matching Mostra branch; once True, a return to that
    ''' page only calls ReloadGrafico instead of rebuilding.
    ''' </summary>
    Dim fattoINVOLUCRO As Boolean
    Dim fattoPROGETTO_INVERNALE As Boolean
    Dim fattoPROGETTO_ESTIVO As Boolean
    Dim fattoILLUMINAZIONE As Boolean
    Dim fattoFLDm As Boolean
    ''' <summary>
    ''' Set by the caller before the form is shown and read once in the Shown handler to pick the
    ''' opening page.
    ''' </summary>
    Public Property SelectedTab As E_TAB = E_TAB.INVOLUCRO

    ''' <summary>
    ''' Both Select blocks act on the newly selected page, which IndiceTab maps to E_TAB, so a
    ''' removed page does not shift the cases.
    ''' </summary>
    Private Sub TabControlAdv1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdv1.SelectedIndexChanged
        ' Any error in either block is skipped, so a call on a control that is still Nothing does
        ' not stop the page switch.
        On Error Resume Next

        ' svuota le eventuali finestre per ottimizzare la memoria da parte del framework
        Select Case IndiceTab()
            Case 0
                If ctrFabbisogno IsNot Nothing Then
                    ctrFabbisogno.SvuotaGrafico()
                    Application.DoEvents()
                End If
            Case 1
                If ctrProgetto_H IsNot Nothing Then
                    ctrProgetto_H.SvuotaGrafico()
                    Application.DoEvents()
                End If
            Case 2
                If ctrProgetto_C IsNot Nothing Then
                    ctrProgetto_C.SvuotaGrafico()
                    Application.DoEvents()
                End If
            Case 3
                If ctrIlluminazione IsNot Nothing Then
                    ctrIlluminazione.SvuotaGrafico()
                    Application.DoEvents()
                End If
            Case 4
                If ctrFLDm IsNot Nothing Then
                    ctrFLDm.SvuotaGrafico()
                    Application.DoEvents()
                End If
        End Select

        ' The window caption follows the page on every switch, whether the control was reloaded or
        ' built.
        Select Case IndiceTab()
            Case 0
                If fattoINVOLUCRO Then
                    ctrFabbisogno.ReloadGrafico()
                Else
                    Mostra(IndiceTab())
                End If
                Me.Text = My.Resources.Calcolo_di_fabbisogno
            Case 1
                If fattoPROGETTO_INVERNALE Then
                    ctrProgetto_H.ReloadGrafico()
                Else
                    Mostra(IndiceTab())
                End If
                Me.Text = My.Resources.Calcolo_di_progetto_invernale
            Case 2
                If fattoPROGETTO_ESTIVO Then
                    ctrProgetto_C.ReloadGrafico()
                Else
                    Mostra(IndiceTab())
                End If
                Me.Text = My.Resources.Calcolo_di_progetto_estivo
            Case 3
                If fattoILLUMINAZIONE Then
                    ctrIlluminazione.ReloadGrafico()
                Else
                    Mostra(IndiceTab())
                End If
                Me.Text = My.Resources.Calcolo_del_fabbisogno_di_ener
            Case 4
                If fattoFLDm Then
                    ctrFLDm.ReloadGrafico()
                Else
                    Mostra(IndiceTab())
                End If
                Me.Text = "Fattore di luce diurna medio"
        End Select
    End Sub

    ''' <summary>
    ''' Compares the selected page by reference rather than by position, so the result stays correct
    ''' when the DEMO build has removed the summer page from the collection.
    ''' </summary>
    Private Function IndiceTab() As Integer
        Dim pagina As TabPageAdv = TabControlAdv1.SelectedTab
        If pagina Is TabPageAdv_Fabbisogno Then Return E_TAB.INVOLUCRO
        If pagina Is TabPageAdv_Progetto_H Then Return E_TAB.PROGETTO_INVERNALE
        If pagina Is TabPageAdv_Progetto_C Then Return E_TAB.PROGETTO_ESTIVO
        If pagina Is TabPageAdv_Illuminazione Then Return E_TAB.ILLUMINAZIONE
        If pagina Is TabPageAdv_FLDm Then Return E_TAB.FLDM
        ' With no page selected, -1 matches no Case, so every handler that dispatches on this
        ' value does nothing.
        Return -1
    End Function

    ''' <summary>
    ''' Only the winter design case checks for Nothing, because that control is never created when
    ''' the project is certification-only.
    ''' </summary>
    Private Sub btnEspCompleta_Click(sender As Object, e As EventArgs) Handles btnEspCompleta.Click
        Select Case IndiceTab()
            Case 0
                ctrFabbisogno.Esporta_Completa()
            Case 1
                If ctrProgetto_H IsNot Nothing Then ctrProgetto_H.Esporta_Completa()
            Case 2
                ctrProgetto_C.Esporta_Completa()
            Case 3
                ctrIlluminazione.Esporta_Completa()
            Case 4
                ctrFLDm.Esporta_Completa()
        End Select
    End Sub

    ''' <summary>
    ''' Mostra enables this button only for the envelope and winter design pages, so the empty cases
    ''' below are normally not reached by a click.
    ''' </summary>
    Private Sub btnEspCompatta_Click(sender As Object, e As EventArgs) Handles btnEspCompatta.Click
        Select Case IndiceTab()
            Case 0
                ctrFabbisogno.Esporta_Compatta_Involucro_Progetto_H()
            Case 1
                If ctrProgetto_H IsNot Nothing Then ctrProgetto_H.Esporta_Compatta_Involucro_Progetto_H()
            Case 2

            Case 3

            Case 4

        End Select
    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        Select Case IndiceTab()
            Case 0
                ctrFabbisogno.Stampa()
            Case 1
                If ctrProgetto_H IsNot Nothing Then ctrProgetto_H.Stampa()
            Case 2
                ctrProgetto_C.Stampa()
            Case 3
                ctrIlluminazione.Stampa()
            Case 4
                ctrFLDm.Stampa()
        End Select
    End Sub

    ''' <summary>
    ''' Sets up the form before Load: page removal, button images, ribbon setup and the progress
    ''' overlay that Mostra later shows.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        On Error Resume Next
        ' In the DEMO build the summer page is removed from the collection entirely, not just
        ' hidden, so IndiceTab never returns PROGETTO_ESTIVO there.
        If VersioneDEMO Then
            TabControlAdv1.TabPages.Remove(TabPageAdv_Progetto_C)
        End If

        btnEsportaXLS.Image = My.Resources.xls_24
        ' The button texts are cleared below, so only these images remain on the buttons.
        btnStampa.Image = My.Resources.stampa_
        btnEsportaXLS.Text = ""
        btnStampa.Text = ""

        TERMOLOG.Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarMain)

        ' The overlay fills the form and stays hidden until Mostra brings it to the front; its two
        ' named steps are set here once for all pages.
        StepProgress.Dock = DockStyle.Fill
        StepProgress.Visible = False
        StepProgress.LabelStato.Text = ""
        StepProgress.MaxStep = 2
        StepProgress.NomeStep(1) = My.Resources.Caricamento
        StepProgress.NomeStep(2) = My.Resources.Esposizione
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Builds or re-initialises the control for one page: it shows the overlay at step 1, creates
    ''' and docks the control on first use, passing StepProgress to its constructor, then runs Init
    ''' with the page's E_COSA mode and VisualizzaGrafico.
    ''' </summary>
    Private Sub Mostra(tab As E_TAB)
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        StepProgress.BringToFront()
        StepProgress.Visible = True
        StepProgress.CurrentStep = 1
        Application.DoEvents()
        ' The compact export exists only for the envelope and winter design results, so the button
        ' is toggled here each time a page is built.
        btnEspCompatta.Enabled = tab = E_TAB.INVOLUCRO OrElse tab = E_TAB.PROGETTO_INVERNALE

        Select Case tab
            Case E_TAB.INVOLUCRO
                StepProgress.Progress.Text = TabPageAdv_Fabbisogno.Text

                ' Created once and added to its page; later calls skip this and only repeat Init
                ' and VisualizzaGrafico on the same instance.
                If ctrFabbisogno Is Nothing Then
                    ctrFabbisogno = New ctrDISPERSIONI_Fabbisogno(StepProgress)
                    ctrFabbisogno.Dock = DockStyle.Fill
                    TabPageAdv_Fabbisogno.Controls.Add(ctrFabbisogno)
                    Application.DoEvents()
                End If
                ctrFabbisogno.Init(ctrDISPERSIONI_Fabbisogno.E_COSA.Involucro, False)
                ctrFabbisogno.VisualizzaGrafico()
                fattoINVOLUCRO = True

            Case E_TAB.PROGETTO_INVERNALE
                StepProgress.Progress.Text = TabPageAdv_Progetto_H.Text

                ' For a certification-only project the winter control is never created and its
                ' flag stays False, so every visit to this page calls Mostra again and repeats the
                ' message.
                If Archivi.ClGlobal.prog.SoloCERTIFICAZIONE Then
                    MsgBox(My.Resources.Questo_comando_non_è_disponibi, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Else
                    If ctrProgetto_H Is Nothing Then
                        ctrProgetto_H = New ctrDISPERSIONI_Fabbisogno(StepProgress)
                        ctrProgetto_H.Dock = DockStyle.Fill
                        TabPageAdv_Progetto_H.Controls.Add(ctrProgetto_H)
                        Application.DoEvents()
                    End If
                    ctrProgetto_H.Init(ctrDISPERSIONI_Fabbisogno.E_COSA.Progetto_INVERNALE, False)
                    ctrProgetto_H.VisualizzaGrafico()
                    fattoPROGETTO_INVERNALE = True
                End If
            Case E_TAB.PROGETTO_ESTIVO
                StepProgress.Progress.Text = TabPageAdv_Progetto_C.Text

                If ctrProgetto_C Is Nothing Then
                    ctrProgetto_C = New ctrDISPERSIONI_Fabbisogno(StepProgress)
                    ctrProgetto_C.Dock = DockStyle.Fill
                    TabPageAdv_Progetto_C.Controls.Add(ctrProgetto_C)
                    Application.DoEvents()
                End If
                ctrProgetto_C.Init(ctrDISPERSIONI_Fabbisogno.E_COSA.Progetto_ESTIVO, False)
                ctrProgetto_C.VisualizzaGrafico()
                fattoPROGETTO_ESTIVO = True

            Case E_TAB.ILLUMINAZIONE
                StepProgress.Progress.Text = TabPageAdv_Illuminazione.Text

                If ctrIlluminazione Is Nothing Then
                    ctrIlluminazione = New ctrDISPERSIONI_Fabbisogno(StepProgress)
                    ctrIlluminazione.Dock = DockStyle.Fill
                    TabPageAdv_Illuminazione.Controls.Add(ctrIlluminazione)
                    Application.DoEvents()
                End If
                ctrIlluminazione.Init(ctrDISPERSIONI_Fabbisogno.E_COSA.Illuminazione, False)
                ctrIlluminazione.VisualizzaGrafico()
                fattoILLUMINAZIONE = True

            Case E_TAB.FLDM
                StepProgress.Progress.Text = TabPageAdv_FLDm.Text

                If ctrFLDm Is Nothing Then
                    ctrFLDm = New ctrDISPERSIONI_Fabbisogno(StepProgress)
                    ctrFLDm.Dock = DockStyle.Fill
                    TabPageAdv_FLDm.Controls.Add(ctrFLDm)
                    Application.DoEvents()
                End If
                ctrFLDm.Init(ctrDISPERSIONI_Fabbisogno.E_COSA.FattoreLuceDiurna, False)
                ctrFLDm.VisualizzaGrafico()
                fattoFLDm = True

        End Select
        ' Reached after every branch, including the certification message, so the overlay and wait
        ' cursor are always cleared.
        StepProgress.Visible = False
        Application.DoEvents()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Hides pages by setting TabVisible to False, which keeps them in the collection so IndiceTab
    ''' can still match them by reference.
    ''' </summary>
    Private Sub Visualizza_Nascondi_TAB()
        On Error Resume Next

        Dim NascondiTabProgetto_Invernale As Boolean
        NascondiTabProgetto_Invernale = False
        ' The winter design page is hidden when the project has no winter design calculation.
        If (Not Archivi.ClGlobal.prog.HO_CalcoloProgetto_Invernale) Then
            NascondiTabProgetto_Invernale = True
        End If

        If NascondiTabProgetto_Invernale Then
            If TabControlAdv1.TabPages.Contains(TabPageAdv_Progetto_H) Then
                TabPageAdv_Progetto_H.TabVisible = False
            End If
        Else
            If Not TabControlAdv1.TabPages.Contains(TabPageAdv_Progetto_H) Then
                TabPageAdv_Progetto_H.TabVisible = True
            End If
        End If

        Dim NascondiTabProgetto_Estivo As Boolean
        NascondiTabProgetto_Estivo = False
        If (Not Archivi.ClGlobal.prog.HO_CalcoloProgetto_Estivo) Then
            NascondiTabProgetto_Estivo = True
        End If
        ' The summer design page is hidden when the project has no summer design calculation, and
        ' always in the DEMO build.
        If VersioneDEMO Then
            NascondiTabProgetto_Estivo = True
        End If
        If NascondiTabProgetto_Estivo Then
            If TabControlAdv1.TabPages.Contains(TabPageAdv_Progetto_C) Then
                TabPageAdv_Progetto_C.TabVisible = False
            End If
        Else
            If Not TabControlAdv1.TabPages.Contains(TabPageAdv_Progetto_C) Then
                TabPageAdv_Progetto_C.TabVisible = True
            End If
        End If

        Dim NascondiTabIlluminazione As Boolean
        NascondiTabIlluminazione = False
        ' The lighting page is hidden for residential projects, and always when IsProva is True.
        NascondiTabIlluminazione = Archivi.ClGlobal.prog.E_Residenziale()
        If IsProva() Then NascondiTabIlluminazione = True
        If NascondiTabIlluminazione Then
            If TabControlAdv1.TabPages.Contains(TabPageAdv_Illuminazione) Then
                TabPageAdv_Illuminazione.TabVisible = False
            End If
        Else
            If Not TabControlAdv1.TabPages.Contains(TabPageAdv_Illuminazione) Then
                TabPageAdv_Illuminazione.TabVisible = True
            End If
        End If

        Dim NascondiTabFLDm As Boolean
        NascondiTabFLDm = False
        ' The daylight factor page is hidden when the project is limited to tax bonuses.
        If Archivi.ClGlobal.prog.SoloBonusFiscali Then
            NascondiTabFLDm = True
        End If
        If NascondiTabFLDm Then
            If TabControlAdv1.TabPages.Contains(TabPageAdv_FLDm) Then
                TabPageAdv_FLDm.TabVisible = False
            End If
        Else
            If Not TabControlAdv1.TabPages.Contains(TabPageAdv_FLDm) Then
                TabPageAdv_FLDm.TabVisible = True
            End If
        End If
    End Sub

    Private Sub frmFabbisogni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs before Shown, so the hidden pages are settled before the first page is built.
        Visualizza_Nascondi_TAB()
    End Sub

    Private Sub frmFabbisogni_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        On Error Resume Next
        ' The envelope page is normally already selected, so setting SelectedIndex to 0 would
        ' raise no change event; Mostra is therefore called directly.
        If SelectedTab = E_TAB.INVOLUCRO Then
            Mostra(SelectedTab)
        Else
            ' Selecting any other page raises SelectedIndexChanged, which builds that page through
            ' Mostra.
            TabControlAdv1.SelectedIndex = SelectedTab
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Disposes only the controls that Mostra has created; pages never visited leave their fields
    ''' as Nothing and are skipped.
    ''' </summary>
    Private Sub frmFabbisogni_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next
        If ctrFabbisogno IsNot Nothing Then
            ctrFabbisogno.Dispose()
        End If
        If ctrProgetto_H IsNot Nothing Then
            ctrProgetto_H.Dispose()
        End If
        If ctrProgetto_C IsNot Nothing Then
            ctrProgetto_C.Dispose()
        End If
        If ctrIlluminazione IsNot Nothing Then
            ctrIlluminazione.Dispose()
        End If
        If ctrFLDm IsNot Nothing Then
            ctrFLDm.Dispose()
        End If
    End Sub


End Class
