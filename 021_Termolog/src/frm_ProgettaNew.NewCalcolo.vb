' Provides the opaque-structure editing window: it builds the form, shows the fields and tabs that
' fit the archive and project, runs the thermal calculations and saves layout and unsaved-change
' state. The constructor registers every control with a data-change listener but keeps it
' suspended until setup ends. Shown then restores the splitter layout, rebuilds missing boundary
' conditions, runs Calcolo_Calcola and resets the listener, so changes made by the program do not
' count as user edits. The handlers share pStruttura, pCondizioniAlContorno and the flags pEsci
' and pModificato. While pEsci is set, the resize handler and the time-lag calculation return at
' once.
Imports RensaTra.Controlli
Imports System.Data.SqlClient
Imports TERMOLOG.Archivi.Calcolo
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Draw
Imports RensaTra
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Glaser
Imports TERMOLOG.Archivi.Sfasamento
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi.EliminaProgettoStruttura
Imports TERMOLOG.Archivi.Import.XMLV5
Imports TERMOLOG.Archivi.Compress

Imports TERMOLOG.Archivi.Copia_Incolla
Imports TERMOLOG.Archivi.Manutenzione
Imports TERMOLOG.Archivi.Import
Imports TERMOLOG.Archivi.Utility.EP
Imports TERMOLOG.Archivi.Utility.Geometria_Grafica_3D
Imports RensaTra.CadPLUS
Imports TERMOLOG.Archivi.Utility.Geometria_Grafica_3D.Ponti_Termici
Imports TERMOLOG.Archivi.ZTL
Imports TERMOLOG.Archivi.ClGlobal
Imports Syncfusion.Grid
Imports TXTextControl.Pdf
Imports LOGICAL.Abilitazione32
Imports TERMOLOG.Archivi.Professionisti
Imports TERMOLOG.Archivi.Computi
Imports TERMOLOG.Strumenti.WebServices
Imports TERMOLOG.Strumenti.AbilitazioneCache
Imports TERMOLOG.Archivi.Generatori
Imports TERMOLOG.Strumenti.Professional
Imports TERMOLOG.Archivi.PrecaricoFattori
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.IFC
Imports System.Runtime.InteropServices
Imports TERMOLOG.Archivi.Utility.TerreniGlaser
Imports TERMOLOG.LogicalTool
Imports TERMOLOG.Archivi.Utility.EP.EPObjects
Imports TERMOLOG.Archivi.Utility.EP.Termo.Opacutil
Imports TERMOLOG.Archivi.Importers_Exporters

Imports TERMOLOG.Archivi.Utility.Acustica
Imports TERMOLOG.Archivi.Database.Connection
Imports TERMOLOG.Archivi.Database.Queries
Imports TERMOLOG.Archivi.Database.Constants

Imports TERMOLOG.Archivi.Utility
Imports TERMOLOG.Archivi.Utility.DBInfo

Imports TERMOLOG.Computi.Operations
Imports LibraryEvidenzia

Imports devDept.Eyeshot
Imports TERMOLOG.Archivi.Utility.B3DV3
Imports TERMOLOG.Archivi.cad3D
Imports TERMOLOG.Archivi.Utility.Costanti_Legislazione
Imports TERMOLOG.PontiTermiciFEM
Imports TERMOLOG.Archivi.Utility.Conversioni_Unita

Partial Public Class frm_ProgettaNew
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Fits each ribbon bar to its visible items only, starting from 6 pixels and adding each
    ''' item's width plus a 1-pixel gap. Example: three visible 50-pixel buttons give 6 + 3 × 51 =
    ''' 159. It runs last in Shown, after ItemContainer2.RecalcSize, so that container's width is
    ''' current.
    ''' </summary>
    Private Sub sistemaRibbons()
        Dim lunghezza As Integer = 6

        If btnNuovo.Visible Then
            lunghezza += btnNuovo.Size.Width + 1
        End If
        If btnSalva.Visible Then
            lunghezza += btnSalva.Size.Width + 1
        End If
        If btnDuplica.Visible Then
            lunghezza += btnDuplica.Size.Width + 1
        End If
        If btnCondividi.Visible Then
            lunghezza += btnCondividi.Size.Width + 1
        End If
        If ButtonItem3.Visible Then
            lunghezza += ButtonItem3.Size.Width + 1
        End If
        If ButtonItem4.Visible Then
            lunghezza += ButtonItem4.Size.Width + 1
        End If
        ' The width is set before RecalcLayout so the layout is worked out against the new width.
        Me.RibbonBarFile.Width = lunghezza
        RibbonBarFile.RecalcLayout()

        '2a RibbonBar
        lunghezza = 6
        If ItemContainer2.Visible Then
            lunghezza += ItemContainer2.Size.Width + 1
        End If
        If btnRELAZIONE.Visible Then
            lunghezza += btnRELAZIONE.Size.Width + 1
        End If
        If btnDocumenti.Visible Then
            lunghezza += btnDocumenti.Size.Width + 1
        End If
        Me.RibbonBarVerifiche.Width = lunghezza
        RibbonBarVerifiche.RecalcLayout()


    End Sub

    ''' <summary>
    ''' On Error Resume Next lets a failing row layout during a resize pass without an error; while
    ''' pEsci is set, nothing is redrawn.
    ''' </summary>
    Private Sub frm_ProgettaNew_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        If pEsci Then Exit Sub
        If Not ctrOpaca_Stratigrafia1 Is Nothing Then
            ctrOpaca_Stratigrafia1.Struttura_SistemaRighe()
        End If
        Me.Refresh()
    End Sub

    Private Sub frm_ProgettaNew_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        ' Saves the left splitter distance and the right-hand panel width (container width minus
        ' splitter distance) as "left|right", the format Shown reads back. Example: distance 300,
        ' right container 900 wide with distance 600, saves "300|300".
        Programma.Set_Opzioni_Opaca(SplitContainerLeft.SplitterDistance.ToString + "|" + (SplitContainerRight.Width - SplitContainerRight.SplitterDistance).ToString)

        ' pModificato is set by any key press, and the listener tracks changes made in registered
        ' controls; either one triggers the prompt.
        If pModificato OrElse dataListener.IsDataChanged Then
            If MsgBox(Programma.Msgbox_Abbandonare, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                ' Answering No cancels the close and keeps the window open with its edits.
                e.Cancel = True
                Exit Sub
            Else
                ' Both change markers are cleared once the user agrees to discard, so the close
                ' goes ahead without another prompt.
                pModificato = False
                dataListener.ResetListener()
            End If
        End If


    End Sub
    Private Sub frm_ProgettaNew_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        On Error Resume Next
        ' ModifierKeys is compared by equality, so only Shift alone or Control alone matches;
        ' Shift+Control pressed together does not save here.
        If e.KeyCode = Keys.Enter And (Control.ModifierKeys = Keys.Shift Or Control.ModifierKeys = Keys.Control) Then
            btnSalva.RaiseClick(eEventSource.Code)
            Exit Sub
        End If
        ' While the materials control has focus, none of the shortcuts below are applied.
        If Not ctrOpaca_Materiali1 Is Nothing Then
            If ctrOpaca_Materiali1.Focused Then
                Exit Sub
            End If
        End If

        ' Keys listed with no body (Y, Add, Delete, arrows, paging, Return) are matched but do
        ' nothing and leave Handled unchanged.
        Select Case e.KeyCode

            Case Keys.Escape
                Me.Close()

            Case Keys.D
                If e.Control Then
                    btnDuplica.RaiseClick(eEventSource.Code)
                    e.Handled = True
                End If

            Case Keys.F5
                ' Index 3 counts the tab pages left after the constructor removed some, so which
                ' page F5 opens depends on those removals.
                Me.TabControlAdvMain.SelectedIndex = 3
                e.Handled = True

            Case Keys.F12
                If e.Shift Then
                    btnSalva.RaiseClick(eEventSource.Code)
                    e.Handled = True
                End If

            Case Keys.Y

            Case System.Windows.Forms.Keys.Add

            Case Keys.Subtract

            Case Keys.Insert

            Case Keys.G
                If e.Control Then
                    btnVERIFICA.RaiseClick(eEventSource.Code)
                    e.Handled = True
                End If

            Case Keys.N
                If e.Control Then
                    ' Saving comes before Struttura_Nuova, so the current edits go through the
                    ' save button before the form is set up for a new structure.
                    btnSalva.RaiseClick(eEventSource.Code)
                    Me.Struttura_Nuova()
                    e.Handled = True
                End If
            Case Keys.Delete
            Case Keys.Up
            Case Keys.Down
            Case Keys.Left
            Case Keys.Right

            Case Keys.PageUp
            Case Keys.PageDown

            Case Keys.Return

        End Select

    End Sub
    Private Sub me_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        On Error Resume Next
        ' Any key marks the form as modified, even in the name field, because the flag is set
        ' before the focus check.
        pModificato = True
        If Me.ctrOpaca_Nome1.haFocus Then Exit Sub
        ' Both '.' and ',' are replaced by the separator from Programma.Sep_Dec, so numbers can be
        ' typed with either key. Example: with "," as separator, typing "." enters ",". The name
        ' field is skipped so punctuation there stays as typed.
        If Asc(e.KeyChar) = Asc(".") Or Asc(e.KeyChar) = Asc(",") Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec()) Then e.KeyChar = CChar(Programma.Sep_Dec())
        End If
    End Sub

    ''' <summary>
    ''' Read in Shown: either flag adds a suffix to the name and sets IDStruttura to 0, so the
    ''' edited copy no longer carries the source record's ID.
    ''' </summary>
    Private DevoDuplicare As Boolean
    Private DevoMigliorare As Boolean
    Private nomeOpacaAlCaricamento As String = ""


    ''' <summary>
    ''' Stays -1 until Calcolo_ricalcolaCondizioniContorno reads the climatic zone index of the
    ''' municipality.
    ''' </summary>
    Public p_IndiceZonaComune As Integer = -1


    Private HoRegistrato_Cancellato_Qualcosa As Boolean = False

    Private Sub frm_ProgettaNew_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next

        Me.RibbonBarFile.RecalcLayout()
        Me.RibbonBarVerifiche.RecalcLayout()

        Application.DoEvents()
        Dim opzioni As String = Programma.Get_Opzioni_Opaca
        ' An empty or separator-less option string makes the right panel as wide as the left
        ' splitter distance.
        If opzioni = "" OrElse Not opzioni.Contains("|") = True Then
            SplitContainerRight.SplitterDistance = SplitContainerRight.Width - SplitContainerLeft.SplitterDistance
        Else
            Dim spl As Integer = CInt(opzioni.Split("|"c)(0))
            ' The saved left distance is applied only above 50 pixels. A right width outside
            ' 100–400 becomes 400. Example: "300|50" gives a left distance of 300 and a 400-pixel
            ' right panel.
            If spl > 50 Then SplitContainerLeft.SplitterDistance = spl
            Dim ssr As Integer = CInt(opzioni.Split("|"c)(1))
            If ssr > 400 Or ssr < 100 Then ssr = 400
            SplitContainerRight.SplitterDistance = SplitContainerRight.Width - ssr
        End If

        ' Boundary conditions are rebuilt only for a stored structure (ID above 0) that has none
        ' saved. p_nonfarloora is true only during that call and is passed to the norm control's
        ' New_Load.
        If IDStruttura > 0 Then

            If Not CondizioniAlContorno.HaCC(nomeDb, IDStruttura) Then
                p_nonfarloora = True
                Calcolo_ricalcolaCondizioniContorno(False)
                p_nonfarloora = False
                pEsci = False
            End If
        End If

        ' pEsci must be cleared before Calcolo_Calcola, because the time-lag calculation and the
        ' resize handler do nothing while it is set.
        pEsci = False
        Calcolo_Calcola(False)
        ' Values changed by the calculation are not counted as edits. When
        ' Struttura_isVetro(False) is true and IDStruttura is 0, the form is marked modified so
        ' closing asks for confirmation.
        pModificato = False
        If Struttura_isVetro(False) And IDStruttura = 0 Then pModificato = True

        Dim oControl As TextBoxX
        ' A duplicate gets the _DUPLICATA suffix directly; an improved copy gets _MIGLIORATA after
        ' a space.
        If DevoDuplicare OrElse DevoMigliorare Then
            If DevoDuplicare = True Then
                oControl = ctrOpaca_Nome1.txtNome
                oControl.Text = oControl.Text & My.Resources._DUPLICATA
            Else
                oControl = ctrOpaca_Nome1.txtNome
                oControl.Text = oControl.Text & " " & My.Resources._MIGLIORATA
            End If
            IDStruttura = 0
        Else
            ' The title reads "Tipo: Nome [→ DisperdeVerso]" only for a structure that is not
            ' being duplicated or improved.
            Me.Text = String.Format("{0}: {1} [{2} {3}]", pStruttura.Tipo, pStruttura.Nome, "→"c, pStruttura.DisperdeVerso)
        End If


        Immagine_Anteprima(pDisegnoOpaca.Immagine)

        ItemContainer2.RecalcSize()

        ' The listener is reset after the name suffix, the calculation and the preview, so these
        ' programmatic changes are not reported as user edits.
        dataListener.ResetListener()
        sistemaRibbons()

    End Sub

    ''' <summary>
    ''' The order matters. InitializeComponent must run before any control is touched. The listener
    ''' is registered and then suspended, so setup changes are not tracked until AttivaListener at
    ''' the end. Values that decide the archive and certifier view are set before initForm and
    ''' before the tabs are removed.
    ''' </summary>
    Public Sub New(ByVal folder As String, ByVal _IDStruttura As Integer, ByVal _CategoriaStruttura_perNuovo_COMBO As String, ByVal _nomeDb As String, ByVal _progettoCorrente As clProgetto, ByVal _Owner As Form, ByVal _StrutturaUtilizzataNelleDispersioni As Boolean, ByVal _oggettoDispersioni As ctrDispersioni, Optional ByVal _SoloVetro As Boolean = False, Optional ByVal _Struttura As Archivi.Elementi.Opaca = Nothing, Optional ByVal _nome As String = "", Optional ByVal _verso As String = "")
        On Error Resume Next
        FolderTemp = folder
        Me.Cursor = Cursors.WaitCursor
        SoloVetro = _SoloVetro
        InitializeComponent()

        ' Removed here in every case, so the later Contains check for this page finds it already
        ' gone.
        TabControlAdvMain.TabPages.Remove(TabPageAdvDocumenti)

        dataListener = New DataChangeListener()
        dataListener.RegistraControllo(Me)
        dataListener.SospendiListener()

        ' Window size follows the screen working area. Example: 1920×1040 gives 1200×800, 1366×728
        ' gives 1200×680, and anything 1300 wide or less gives 1035×680.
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
        progettoCorrente = _progettoCorrente
        IDStruttura = _IDStruttura
        CategoriaStruttura_perNuovo_COMBO = _CategoriaStruttura_perNuovo_COMBO
        Me.Owner = _Owner

        SuperTooltip = New DevComponents.DotNetBar.SuperTooltip()
        TERMOLOG.Strumenti.Tooltip.Tooltip_InitSuperTooltip(SuperTooltip)

        StrutturaUtilizzataNelleDispersioni = _StrutturaUtilizzataNelleDispersioni
        oggettoDispersioni = _oggettoDispersioni

        ' True when the database name matches the general archive name, ignoring case; sharing is
        ' offered only there.
        LavoroSuArchivioGenerale = nomeDb.ToLower() = Programma.Nome_db().ToLower()
        btnCondividi.Visible = LavoroSuArchivioGenerale

        If LavoroSuArchivioGenerale Then
            ' On the general archive the certifier view depends on the license cache. In a project
            ' it applies to certification-only projects that are not SuperBonus.
            VisualizzaComeCERTIFICATORE = Not Cache.AbilitatoCerOPro(True)
        Else
            VisualizzaComeCERTIFICATORE = progettoCorrente.SoloCERTIFICAZIONE AndAlso Not progettoCorrente.SuperBonus
        End If

        ctrOpaca_Nome1 = New ctrOpaca_Nome(_SoloVetro, nomeDb)
        ctrOpaca_Nome1.Dock = DockStyle.Fill
        PanelNome.Controls.Add(ctrOpaca_Nome1)
        ctrOpaca_Nome1.BringToFront()
        CtrImmagine1.BringToFront()

        ' A project structure already used in the heat-loss calculation gets a disabled and locked
        ' name panel.
        If Not LavoroSuArchivioGenerale And StrutturaUtilizzataNelleDispersioni Then
            ctrOpaca_Nome1.Disabilita()
        End If
        ctrOpaca_Nome1.Blocca(Not LavoroSuArchivioGenerale And StrutturaUtilizzataNelleDispersioni)

        pStruttura = New Archivi.Elementi.Opaca(progettoCorrente, FolderTemp)

        ' General-archive conditions use the project's municipality, or My.Settings.GlaserComune
        ' when there is no project. Project conditions come from the report database in
        ' FolderTemp, so that branch needs a non-null progettoCorrente.
        If LavoroSuArchivioGenerale Then
            If progettoCorrente Is Nothing Then
                pCondizioniAlContorno = New CondizioniAlContorno(Programma.Nome_db(), My.Settings.GlaserComune)
            Else
                pCondizioniAlContorno = New CondizioniAlContorno(Programma.Nome_db(), progettoCorrente.Comune)
            End If
        Else
            pCondizioniAlContorno = New CondizioniAlContorno(Programma.Nome_dbRelazioneCorrente(FolderTemp), progettoCorrente.Comune)
        End If

        pDisegnoOpaca = New DrawOpaca(progettoCorrente, FolderTemp)
        ctrOpaca_Nome1.Struttura = pStruttura

        ' Current year and all four verification checks on as defaults before initForm reads them.
        cmbAnnoText = CStr(Now.Year)
        pchkTrasmittanzaChecked = True
        pchkIgroChecked = True
        pchkSfasaChecked = True
        pchkCipChecked = True

        initForm()

        If VisualizzaComeCERTIFICATORE Then
            TabControlAdvMain.TabPages.Remove(TabPageAdvSfasa)
        End If
        btnVERIFICA.Visible = Not VisualizzaComeCERTIFICATORE
        If VisualizzaComeCERTIFICATORE Then
            TabControlAdvMain.TabPages.Remove(TabPageAdvCAM)
        End If
        TabPageAdvCAM.Enabled = Cache.AbilitatoCAM(True)

        ctrOpaca_Nome1.PannelloVerifiche(False)
        ' Bonus-only and SuperBonus-certifier projects hide documents and lose the RC, CAM,
        ' acoustics and documents tabs. The Contains guards cover pages already removed above.
        If Not LavoroSuArchivioGenerale AndAlso Not progettoCorrente Is Nothing Then
            If progettoCorrente.SoloBonusFiscali OrElse progettoCorrente.SuperBonusCertificatore Then
                btnDocumenti.Visible = False
                ctrOpaca_Nome1.PannelloVerifiche(True)
                If TabControlAdvMain.TabPages.Contains(TabPageAdvRC) Then
                    TabControlAdvMain.TabPages.Remove(TabPageAdvRC)
                End If
                If TabControlAdvMain.TabPages.Contains(TabPageAdvCAM) Then
                    TabControlAdvMain.TabPages.Remove(TabPageAdvCAM)
                End If
                If TabControlAdvMain.TabPages.Contains(TabPageAdvAcustica) Then
                    TabControlAdvMain.TabPages.Remove(TabPageAdvAcustica)
                End If
                If TabControlAdvMain.TabPages.Contains(TabPageAdvDocumenti) Then
                    TabControlAdvMain.TabPages.Remove(TabPageAdvDocumenti)
                End If
            End If
        End If

        If Struttura_isVetro(True) Then
            initFormPerVetro()
        End If

        init_mostraNascondiPannelloComputo()

        Me.Cursor = Cursors.Default
        dataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Shows the cost panel only for a project structure whose prog has both SuperBonusProgettista
    ''' and CostiMiTE, and never for glass. The control is created once and gets the current
    ''' pStruttura on every call.
    ''' </summary>
    Private Sub init_mostraNascondiPannelloComputo()

        On Error Resume Next
        Dim mostraPannelloComputo As Boolean = False
        If (Not LavoroSuArchivioGenerale AndAlso Not progettoCorrente Is Nothing) Then
            mostraPannelloComputo = prog.SuperBonusProgettista AndAlso prog.CostiMiTE
        End If
        If Struttura_isVetro(True) Then mostraPannelloComputo = False
        Me.ExpandablePanelComputo.Visible = mostraPannelloComputo
        If mostraPannelloComputo Then
            If ctrOpaca_Mite1 Is Nothing Then
                ctrOpaca_Mite1 = New ctrOpaca_Mite()
                ctrOpaca_Mite1.Dock = DockStyle.Fill
                Me.ExpandablePanelComputo.Controls.Add(ctrOpaca_Mite1)
            End If
            ctrOpaca_Mite1.Struttura = pStruttura
        End If

    End Sub
    Private Sub Calcolo_ricalcolaCondizioniContorno(ByVal forza As Boolean)

        On Error Resume Next


        ' An empty municipality falls back to the project's, or to "Milano" without a project;
        ' this default stays even if p_EsciSubito causes an early exit.
        If cmbComuneText.Trim = "" Then
            If progettoCorrente Is Nothing Then
                cmbComuneText = "Milano"
            Else
                cmbComuneText = progettoCorrente.Comune
            End If
        End If

        If p_EsciSubito Then Exit Sub
        ' The 9 and 3 defaults are overwritten by the municipality's heating dates as zero-based
        ' months. Example: start in October gives 9, end in April gives 3.
        p_MeseInizioRisc = 9
        p_MeseFineRisc = 3
        Dim oComune As New Archivi.Elementi.Comune
        oComune.RetrieveFromDb(cmbComuneText, nomeDb, Nothing)
        p_IndiceZonaComune = oComune.ZonaClimatica_INDICE

        p_MeseInizioRisc = oComune.DataInizio.Month - 1
        p_MeseFineRisc = oComune.DataFine.Month - 1

        pIDComune = oComune.ID
        p_Irraggia = oComune.Irradianza_H_MAX_2013

        If Not Me.ctrOpaca_Norma1 Is Nothing Then
            ctrOpaca_Norma1.New_Load(p_nonfarloora, p_Irraggia)
        End If

        ' Municipality data are reloaded when forced, or for a stored structure without saved
        ' boundary conditions.
        If forza OrElse (IDStruttura > 0 AndAlso Not CondizioniAlContorno.HaCC(nomeDb, IDStruttura)) Then
            pCondizioniAlContorno.CaricaDatiComune(nomeDb, cmbComuneText)
        End If

        ' The verification months are changed in place to match the direction of heat loss. Case 1
        ' sets every month's Te to the yearly mean, with Fie at 100. Cases 2 and 6 scale each
        ' month toward 20 °C by Btrx.
        Select Case VERSO_DaStringaAEnum(pStruttura.DisperdeVerso)
            Case 1
                Dim SommaTe_esterno As Double
                For IMese As Integer = 1 To 12
                    SommaTe_esterno += pCondizioniAlContorno.DatiMesiVerifica(IMese - 1).Te
                Next
                SommaTe_esterno = SommaTe_esterno / 12
                For IMese As Integer = 1 To 12
                    pCondizioniAlContorno.DatiMesiVerifica(IMese - 1).Te = SommaTe_esterno
                    pCondizioniAlContorno.DatiMesiVerifica(IMese - 1).Fie = 100 'uguali al terreno sicuramente
                Next

            Case 2, 6
                Dim te As Double = 0
                ' indexBtrx is set from -1 to 0 before Btrx is read.
                If pStruttura.indexBtrx = -1 Then pStruttura.indexBtrx = 0
                For IMese As Integer = 1 To 12
                    te = pCondizioniAlContorno.DatiMesiVerifica(IMese - 1).Te
                    ' Example: Btrx 0.5 and a monthly Te of 4 give 20 − 0.5 × (20 − 4) = 12.0,
                    ' rounded to one decimal by Format.
                    pCondizioniAlContorno.DatiMesiVerifica(IMese - 1).Te = CSng(Format((20.0 - pStruttura.Btrx * (20.0 - te)), "0.0"))
                Next
        End Select

        ' Recalculates at once, so the results match the new conditions.
        Calcolo_Calcola(False)
    End Sub
    ''' <summary>
    ''' Replaces -1 markers with defaults: exposure 2, light colour 0, and "Milano" when no
    ''' municipality is set.
    ''' </summary>
    Private Sub Calcolo_Controlla()

        If pStruttura.Esposizione = -1 Then pStruttura.Esposizione = 2
        If cmbComuneText = "" Then cmbComuneText = "Milano"
        If pStruttura.SfasamentoColore = -1 Then pStruttura.SfasamentoColore = 0

    End Sub
    ''' <summary>
    ''' Looks up the municipality ID from its name when it is 0, then runs a 24-hour time-lag
    ''' calculation. It copies phase shift, attenuation, capacities and admittances into pStruttura,
    ''' along with the hourly irradiance and temperatures for hours 0–23. When DeltaTMax is 0 it
    ''' exits with the previous results left in place.
    ''' </summary>
    Private Sub Calcolo_Sfasamento()
        On Error Resume Next
        If pEsci Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        If pIDComune = 0 Then pIDComune = Archivi.Elementi.Comune.FromComuneToId(cmbComuneText, nomeDb)

        Dim sfasamento As New Sfasamento_Calcolo(pStruttura, pIDComune, nomeDb, pStruttura.Esposizione_Stringa, Not progettoCorrente Is Nothing)

        If sfasamento.CondizioniAlContorno.DeltaTMax = 0 Then
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End If

        ' SfasamentoColore 0, 1 and 2 map to light, medium and dark surfaces; other values keep
        ' the calculation's own default colour.
        Select Case pStruttura.SfasamentoColore
            Case 0
                sfasamento.Colore = Sfasamento_Calcolo.E_COLORE.E_CHIARO
            Case 1
                sfasamento.Colore = Sfasamento_Calcolo.E_COLORE.E_MEDIO
            Case 2
                sfasamento.Colore = Sfasamento_Calcolo.E_COLORE.E_SCURO
        End Select
        ' Irradiance is computed only when the exposure string is not "-".
        sfasamento.CalcolaIrraggiamento = pStruttura.Esposizione_Stringa <> "-"
        sfasamento.Direzione = pStruttura.Esposizione_Stringa
        sfasamento.Calcola(24)
        If Not sfasamento.Risultati Is Nothing Then
            pStruttura.SfasamentoTemporale = sfasamento.Risultati.Sfasamento
            pStruttura.SfasamentoAttenuazione = sfasamento.Risultati.Attenuazione
            pStruttura.Sfasamento_C1 = sfasamento.Risultati.CapacitaTermica1
            pStruttura.Sfasamento_C2 = sfasamento.Risultati.CapacitaTermica2
            pStruttura.Sfasamento_Y11_Modulo = sfasamento.Risultati.Y11.Modulo
            pStruttura.Sfasamento_Y11_Sfasamento = sfasamento.Risultati.Y11.Sfasamento
            pStruttura.Sfasamento_Y22_Modulo = sfasamento.Risultati.Y22.Modulo
            pStruttura.Sfasamento_Y22_Sfasamento = sfasamento.Risultati.Y22.Sfasamento
            pStruttura.Sfasamento_Y12_Modulo = sfasamento.Risultati.Y12.Modulo
            For Ior As Integer = 0 To 23
                pStruttura.Sfasamento_Irraggiamento(Ior) = sfasamento.Risultati.RisultatiGiorno(Ior).Irraggiamento
                pStruttura.Sfasamento_TEsterna(Ior) = sfasamento.Risultati.RisultatiGiorno(Ior).TEsterna
                pStruttura.Sfasamento_TSupEsterna(Ior) = sfasamento.Risultati.RisultatiGiorno(Ior).TSupEsterna
                pStruttura.Sfasamento_TSupInterna(Ior) = sfasamento.Risultati.RisultatiGiorno(Ior).TSupInterna
            Next
        End If

        Dim isVetro As Boolean = Struttura_isVetro(True)
        Dim mostraDettagli As Boolean

        Me.lblC1.Visible = mostraDettagli
        Me.lblC2.Visible = mostraDettagli
        Me.lblYIE.Visible = mostraDettagli
        Me.Label20.Visible = mostraDettagli
        Me.Label21.Visible = mostraDettagli
        Me.Label56.Visible = mostraDettagli
        Me.Label62.Visible = mostraDettagli
        Me.Label63.Visible = mostraDettagli
        Me.Label64.Visible = mostraDettagli
        If Not VisualizzaComeCERTIFICATORE Then
            ' Each colour is set back to black first, so a red error from an earlier run does not
            ' remain. A NaN result is shown as a red message about the materials' specific heats.
            Me.lblC1.ForeColor = Color.Black
            If Double.IsNaN(pStruttura.Sfasamento_C1) Then
                Me.lblC1.Text = "ERRORE durante il calcolo: verifica i calori specifici dei materiali"
                Me.lblC1.ForeColor = Color.Red
            Else
                Me.lblC1.Text = pStruttura.Sfasamento_C1.ToString(Formattazione.FormatCapacita)
            End If
            Me.lblC2.ForeColor = Color.Black
            If Double.IsNaN(pStruttura.Sfasamento_C2) Then
                Me.lblC2.Text = "ERRORE durante il calcolo: verifica i calori specifici dei materiali"
                Me.lblC2.ForeColor = Color.Red
            Else
                Me.lblC2.Text = pStruttura.Sfasamento_C2.ToString(Formattazione.FormatCapacita)
            End If
            Me.lblYIE.ForeColor = Color.Black
            If Double.IsNaN(pStruttura.Sfasamento_Y12_Modulo) Then
                Me.lblYIE.Text = "ERRORE durante il calcolo: verifica i calori specifici dei materiali"
                Me.lblYIE.ForeColor = Color.Red
            Else
                Me.lblYIE.Text = pStruttura.Sfasamento_Y12_Modulo.ToString("N2")
            End If
        End If
        ' In the certifier view the labels keep their earlier text, and the results control
        ' receives the flag set to false.
        mostraDettagli = Not VisualizzaComeCERTIFICATORE
        ctrOpaca_Risultati1.Init(mostraDettagli, lblC1.Text, lblC2.Text, lblYIE.Text)

        If Not ctrOpaca_Sfasamento1 Is Nothing Then
            ' The results panel is given the calculation before the local reference is cleared, so
            ' the panel still has the results.
            ctrOpaca_Sfasamento1.Sfasa = sfasamento
        End If

        sfasamento = Nothing
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Calls LeggiInterfaccia before pDisegnoOpaca.initH, passing the drawing's own TipoOpaca back
    ''' to it.
    ''' </summary>
    Private Sub CalcolaDinamicoH()
        On Error Resume Next
        Me.LeggiInterfaccia()
        pDisegnoOpaca.initH(pDisegnoOpaca.TipoOpaca)
    End Sub
End Class
