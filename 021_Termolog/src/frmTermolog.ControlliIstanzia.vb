' Lazily builds, docks and shows the page controls of the main ribbon form, and wires the result
' grids and the comparison ribbon buttons to those pages. Each Controlli_Istanzia_* routine
' creates its control only while the field is Nothing, so later calls return early and reuse the
' same instance. The builders call each other in a fixed chain: STRUTTURE first ensures ZONE, the
' H, C, ACS and CENTRALI builders ensure STRUTTURE, RISULTATI ensures IMPIANTO_H, and CONFRONTA
' ensures a hidden RISULTATI. SpegniPagine hides every created page so that only the one shown
' next is visible. The RicaricaRisultati handlers refill the result grids, either with the CENED2
' routines or with the routines selected by the requested result kind.
#Region "Imports"

Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.ClGlobal.archiviGlobali
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.GestioneStorico
Imports TERMOLOG.GestioneDLG
Imports TERMOLOG.Archivi.ClGlobal.Archivi
Imports TERMOLOG.Archivi.ClGlobal.prog
Imports DevComponents.DotNetBar
Imports TERMOLOG.VariabiliGlobali
Imports System.IO.Path
Imports TERMOLOG.Strumenti.Servizi
Imports TERMOLOG.Strumenti.Servizi.clServizi
Imports System.Threading.Thread
Imports DevComponents.WinForms
Imports System.Runtime.InteropServices.Marshal
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Windows.Forms.PdfViewer
Imports System.Drawing.Printing

#End Region

Partial Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "form"

#Region "Public Events"


    ''' <summary>
    ''' Refills the results page grids for one unit GUID. After a CENED2 calculation, both grids are
    ''' always reinitialised and refilled, whatever daNrCert and cosa say. Otherwise the grids are
    ''' reinitialised only when daNrCert is 0, and each grid is refilled only if cosa asks for it.
    ''' For example, with cosa = Indici and daNrCert = 0, only GrigliaIndiciERendimenti is reset and
    ''' filled, and getGrid90 is left as it was.
    ''' </summary>
    Private Sub CtrHOME_Risultati1_RicaricaRisultati(ByVal GUIDUI As String, ByVal daNrCert As Integer, ByVal cosa As ctrRisultati_Legge90.E_RISULTATO) Handles CtrHOME_Risultati1.RicaricaRisultati
        ' With Resume Next a failing step is skipped and execution still reaches the cursor reset
        ' at the end, so the wait cursor does not stay on.
        On Error Resume Next
        Cursor = Cursors.WaitCursor
        If progettoCorrente.IsCalcolatoMotoreCENED2 Then
            'seleziono l'unità immobilizari
            CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_GridCalcolo, CtrHOME_Risultati1.GrigliaIndiciERendimenti)
            CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_Grid90, CtrHOME_Risultati1.getGrid90)

            ' The list is cleared before it is filled, so repeated reloads do not pile up GUIDs;
            ' it ends with one GUID per unit, in the order of pEdificio.UnitàImmobiliari.
            lista_CertificazioniCalcolate_2016.Clear()
            For i = 0 To pEdificio.UnitàImmobiliari.Count - 1
                lista_CertificazioniCalcolate_2016.Add(pEdificio.UnitàImmobiliari(i).GUID)
            Next
            GridCalcolo_Mostra_Risultati_2013_Legge90_Cened(CtrHOME_Risultati1.GrigliaIndiciERendimenti, GUIDUI, "")
            ' The heated-zone collection comes from the envelope details of the same GUIDUI and is
            ' passed on, because the certification grid needs it alongside the unit GUID.
            Dim outINV_ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate = ctrRisultati_Legge90.GetDettagliInvolucro(GUIDUI).outINV_ZoneRiscaldate
            Grid90_Mostra_Certificazione_PrincipaliRisultati_2013_Legge90_Cened(CtrHOME_Risultati1.getGrid90, GUIDUI, outINV_ZoneRiscaldate, "")
        Else

            If daNrCert = 0 Then
                If cosa = ctrRisultati_Legge90.E_RISULTATO.Tutto OrElse cosa = ctrRisultati_Legge90.E_RISULTATO.Indici Then
                    CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_GridCalcolo, CtrHOME_Risultati1.GrigliaIndiciERendimenti)
                End If
                If cosa = ctrRisultati_Legge90.E_RISULTATO.Tutto OrElse cosa = ctrRisultati_Legge90.E_RISULTATO.Certificazione Then
                    CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_Grid90, CtrHOME_Risultati1.getGrid90)
                End If
            End If

            If cosa = ctrRisultati_Legge90.E_RISULTATO.Tutto OrElse cosa = ctrRisultati_Legge90.E_RISULTATO.Indici Then
                GridCalcolo_Mostra_Risultati_2013_Legge90(CtrHOME_Risultati1.GrigliaIndiciERendimenti, GUIDUI, daNrCert, "", False)
            End If

            If cosa = ctrRisultati_Legge90.E_RISULTATO.Tutto OrElse cosa = ctrRisultati_Legge90.E_RISULTATO.Certificazione Then
                Grid90_Mostra_Certificazione_PrincipaliRisultati_2013_Legge90(CtrHOME_Risultati1.getGrid90, GUIDUI, daNrCert)
            End If
        End If

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same reload for the indices grid hosted in ctrDetrazioni. The CENED2 path ignores cosa and
    ''' daNrCert and borrows the grid initialiser of CtrHOME_Risultati1. The other path only refills
    ''' the grid, without reinitialising it, and only for Tutto or Indici.
    ''' </summary>
    Private Sub ctrDetrazioni_RicaricaRisultati(ByVal GUIDUI As String, ByVal daNrCert As Integer, ByVal cosa As ctrRisultati_Legge90.E_RISULTATO) Handles ctrDetrazioni.RicaricaRisultati
        On Error Resume Next

        Cursor = Cursors.WaitCursor
        If progettoCorrente.IsCalcolatoMotoreCENED2 Then
            'seleziono l'unità immobilizari
            CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_GridCalcolo, ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo)
            GridCalcolo_Mostra_Risultati_2013_Legge90_Cened(ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo, GUIDUI, "")
        Else

            If cosa = ctrRisultati_Legge90.E_RISULTATO.Tutto OrElse cosa = ctrRisultati_Legge90.E_RISULTATO.Indici Then
                GridCalcolo_Mostra_Risultati_2013_Legge90(ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo, GUIDUI, daNrCert, "", False)
            End If
        End If

        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Has no error trap, so unlike the other builders any exception here reaches the caller.
    ''' </summary>
    Private Sub Controlli_Istanzia_Trasporto()

        Cursor = Cursors.WaitCursor
        SuspendLayout()
        If CtrHOME_Servizio_T1 Is Nothing Then
            CtrHOME_Servizio_T1 = New ctrHOME_Servizio_T
            CtrHOME_Servizio_T1.Visible = False
            ' The off-screen location only matters before docking; once the control is added with
            ' Dock = Fill, the parent decides its bounds.
            CtrHOME_Servizio_T1.Location = New Point(2000, 300)
            CtrHOME_Servizio_T1.Name = "CtrHOME_ZONE1"
            CtrHOME_Servizio_T1.Size = New Size(RibbonControl1.Width, RibbonControl1.Height)
            CtrHOME_Servizio_T1.Dock = Windows.Forms.DockStyle.Fill

            CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.Owner = Me
            CtrHOME_Servizio_T1.TabIndex = 0
            ' The transport page is hosted in TabLT, not on the form itself.
            TabLT.Controls.Add(CtrHOME_Servizio_T1)
            CtrHOME_Servizio_T1.Visible = True

            ' The splitter is set after the control is added and docked, so the distance applies
            ' to its real size.
            CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.SplitContainerPrincipale.SplitterDistance = cWidthWizard
        End If
        ResumeLayout()
        Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Builds the heat-loss control and the zones page directly on the form. The refresh at the end
    ''' runs on every call, not only on first creation.
    ''' </summary>
    Private Sub Controlli_Istanzia_ZONE()
        On Error Resume Next

        Cursor = Cursors.WaitCursor
        SuspendLayout()
        If CtrDispersioni1 Is Nothing Then
            CtrDispersioni1 = New ctrDispersioni
            CtrDispersioni1.Visible = False
            CtrDispersioni1.BackColor = Color.White
            CtrDispersioni1.Font = Termolog.Strumenti.Programma.fontNuovoPiccolo
            CtrDispersioni1.idLocaleCorrente = 0
            CtrDispersioni1.idZonaCorrente = 0
            CtrDispersioni1.MostraSoloPreferite = False
            CtrDispersioni1.Name = "CtrDispersioni1"
            CtrDispersioni1.Dock = Windows.Forms.DockStyle.Fill
            CtrDispersioni1.TabIndex = 0
            Controls.Add(CtrDispersioni1)
            CtrDispersioni1.BringToFront()
        End If

        If CtrHOME_Zone1 Is Nothing Then
            CtrHOME_Zone1 = New ctrHOME_Zone
            CtrHOME_Zone1.Visible = False
            CtrHOME_Zone1.Name = "CtrHOME_ZONE1"
            CtrHOME_Zone1.Dock = Windows.Forms.DockStyle.Fill
            CtrHOME_Zone1.TabIndex = 0
            CtrHOME_Zone1.BringToFront()
            Controls.Add(CtrHOME_Zone1)

            ' On large screens the zone editor splitter uses cWidthWizard; otherwise it is fixed
            ' at 340 pixels.
            CtrHOME_Zone1.CtrLeZone1.SplitContainerPrincipale.SplitterDistance = IIf(IsSchermoGrande, cWidthWizard, 340)
        End If
        ResumeLayout()
        ' The refresh needs a loaded project and runs only when the zone or room editor is
        ' visible, so calling this builder again also brings that editor up to date.
        If Not progettoCorrente Is Nothing Then
            If CtrHOME_Zone1.CtrLeZone1.ctrZona_Locale_Visibile() Then
                CtrHOME_Zone1.CtrLeZone1.ctrZona_Refresh_2013()
            End If
        End If
        Cursor = Cursors.Arrow

    End Sub
    ''' <summary>
    ''' Ensures the zone pages first, then creates the general data and structures page once; an
    ''' existing instance ends the routine right away.
    ''' </summary>
    Private Sub Controlli_Istanzia_STRUTTURE()
        On Error Resume Next
        Controlli_Istanzia_ZONE()
        If Not CtrHOME_DatiGenerali_Strutture1 Is Nothing Then
            ResumeLayout()
            Exit Sub
        Else
            CtrHOME_DatiGenerali_Strutture1 = New ctrHOME_DatiGenerali_Strutture
        End If

        CtrHOME_DatiGenerali_Strutture1.Visible = False
        SuspendLayout()

        CtrHOME_DatiGenerali_Strutture1.Location = New Point(2000, 300)
        CtrHOME_DatiGenerali_Strutture1.Name = "CtrHOME_DatiGenerali_Strutture1"
        ' The size is copied from ctrHOME_datiGenerali1, so that control must already exist;
        ' docking to Fill then overrides it.
        CtrHOME_DatiGenerali_Strutture1.Size = New Size(ctrHOME_datiGenerali1.Width, ctrHOME_datiGenerali1.Height)
        CtrHOME_DatiGenerali_Strutture1.Dock = Windows.Forms.DockStyle.Fill
        CtrHOME_DatiGenerali_Strutture1.TabIndex = 0
        CtrHOME_DatiGenerali_Strutture1.AutoScroll = True
        CtrHOME_DatiGenerali_Strutture1.BackColor = Color.White
        CtrHOME_DatiGenerali_Strutture1.Font = Termolog.Strumenti.Programma.fontNuovoPiccolo
        Controls.Add(CtrHOME_DatiGenerali_Strutture1)
        CtrHOME_DatiGenerali_Strutture1.Visible = True
        ' DoEvents lets pending paint and layout messages run while the new control becomes
        ' visible, before layout resumes.
        Application.DoEvents()

        ResumeLayout()

        Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Builds the heating service page once, after the structures chain; its control lives in TabH.
    ''' </summary>
    Private Sub Controlli_Istanzia_IMPIANTO_H()
        On Error Resume Next

        Controlli_Istanzia_STRUTTURE()
        Cursor = Cursors.WaitCursor

        If Not CtrHOME_ImpiantoH Is Nothing Then
            Cursor = Cursors.Arrow
            Exit Sub
        Else
            CtrHOME_ImpiantoH = New ctrHOME_Servizio_H()
        End If

        CtrHOME_ImpiantoH.Visible = False

        SuspendLayout()

        CtrHOME_ImpiantoH.Location = New Point(2000, 300)
        CtrHOME_ImpiantoH.Name = "CtrHOME_Impianto1"
        CtrHOME_ImpiantoH.Size = New Size(ctrHOME_datiGenerali1.Width, ctrHOME_datiGenerali1.Height)
        CtrHOME_ImpiantoH.Dock = Windows.Forms.DockStyle.Fill
        CtrHOME_ImpiantoH.TabIndex = 0
        TabH.Controls.Add(CtrHOME_ImpiantoH)
        CtrHOME_ImpiantoH.Visible = True
        ' The splitter distance is set after the control is added to TabH and made visible, so the
        ' value is applied to the docked size.
        CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.SplitContainerPrincipale.SplitterDistance = cWidthWizard
        Application.DoEvents()

        ResumeLayout()

        Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Builds the cooling page once, after the structures chain, and hosts it in TabC.
    ''' </summary>
    Private Sub Controlli_Istanzia_IMPIANTO_C()
        On Error Resume Next
        Controlli_Istanzia_STRUTTURE()
        Cursor = Cursors.WaitCursor
        If Not CtrHOME_ImpiantoC1 Is Nothing Then
            Cursor = Cursors.Arrow
            Exit Sub
        Else
            CtrHOME_ImpiantoC1 = New ctrHOME_ImpiantoC
        End If

        SuspendLayout()

        CtrHOME_ImpiantoC1.Location = New Point(2000, 300)
        CtrHOME_ImpiantoC1.Name = "CtrHOME_Impiantoc1"
        CtrHOME_ImpiantoC1.Size = New Size(ctrHOME_datiGenerali1.Width, ctrHOME_datiGenerali1.Height)
        CtrHOME_ImpiantoC1.Dock = Windows.Forms.DockStyle.Fill
        CtrHOME_ImpiantoC1.TabIndex = 0
        TabC.Controls.Add(CtrHOME_ImpiantoC1)
        CtrHOME_ImpiantoC1.Visible = True

        CtrHOME_ImpiantoC1.CtrLeZone1.SplitContainerPrincipale.SplitterDistance = cWidthWizard
        Application.DoEvents()

        ResumeLayout()

        Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Builds the hot-water page once, after the structures chain. It is hosted in PanelImpianto_W,
    ''' and its splitter is SplitContainer3 of the inner zone control.
    ''' </summary>
    Private Sub Controlli_Istanzia_ACS()

        On Error Resume Next
        Controlli_Istanzia_STRUTTURE()
        Cursor = Cursors.WaitCursor
        If Not CtrHOME_ACS1 Is Nothing Then
            Cursor = Cursors.Arrow
            Exit Sub
        Else
            CtrHOME_ACS1 = New ctrHOME_ACS
        End If

        SuspendLayout()

        CtrHOME_ACS1.Location = New Point(2000, 300)
        CtrHOME_ACS1.Name = "CtrHOME_ACS1"
        CtrHOME_ACS1.Size = New Size(ctrHOME_datiGenerali1.Width, ctrHOME_datiGenerali1.Height)
        CtrHOME_ACS1.Dock = Windows.Forms.DockStyle.Fill
        CtrHOME_ACS1.TabIndex = 0
        PanelImpianto_W.Controls.Add(CtrHOME_ACS1)
        CtrHOME_ACS1.Visible = True
        CtrHOME_ACS1.CtrLeZone_Servizio_W1.SplitContainer3.SplitterDistance = cWidthWizard
        Application.DoEvents()

        ResumeLayout()

        Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Builds the plant page once in TabG. The heating and hot-water pages are hidden on every
    ''' call, before the early exit, so they are hidden even when the plant page already exists.
    ''' </summary>
    Private Sub Controlli_Istanzia_CENTRALI()
        On Error Resume Next
        Controlli_Istanzia_STRUTTURE()
        If CtrHOME_ImpiantoH IsNot Nothing Then
            CtrHOME_ImpiantoH.Visible = False
        End If
        If CtrHOME_ACS1 IsNot Nothing Then
            CtrHOME_ACS1.Visible = False
        End If

        Cursor = Cursors.WaitCursor

        If Not CtrHOME_Centrali1 Is Nothing Then
            Cursor = Cursors.Arrow
            Exit Sub
        Else
            CtrHOME_Centrali1 = New ctrHOME_Centrali
        End If
        SuspendLayout()
        CtrHOME_Centrali1.Location = New Point(2000, 300)
        CtrHOME_Centrali1.Name = "CtrHOME_Centrali1"
        CtrHOME_Centrali1.Size = New Size(ctrHOME_datiGenerali1.Width, ctrHOME_datiGenerali1.Height)
        CtrHOME_Centrali1.Dock = Windows.Forms.DockStyle.Fill
        CtrHOME_Centrali1.TabIndex = 0
        TabG.Controls.Add(CtrHOME_Centrali1)
        CtrHOME_Centrali1.Visible = True
        CtrHOME_Centrali1.CtrLeZone1.SplitContainerMain.SplitterDistance = cWidthWizard
        Application.DoEvents()
        ResumeLayout()
        ' The handler is attached only on first creation; later calls exit before this line, so
        ' istanziaIG is subscribed exactly once.
        AddHandler CtrHOME_Centrali1.istanziaIG, AddressOf istanziaIGeSalvaBIN
        Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' visibile lets callers create the results page hidden; CONFRONTA passes False so the page
    ''' exists without showing.
    ''' </summary>
    Private Sub Controlli_Istanzia_RISULTATI(Optional ByVal visibile As Boolean = True)
        On Error Resume Next
        ' Creating the results page first ensures the heating page, and through it the structures
        ' and zone pages.
        Controlli_Istanzia_IMPIANTO_H()

        If Not CtrHOME_Risultati1 Is Nothing Then
            Exit Sub
        Else
            CtrHOME_Risultati1 = New ctrHOME_Risultati
        End If

        SuspendLayout()

        CtrHOME_Risultati1.Location = New Point(0, 0)
        CtrHOME_Risultati1.Name = "CtrHOME_Risultati1"
        CtrHOME_Risultati1.Size = New Size(ctrHOME_datiGenerali1.Width, ctrHOME_datiGenerali1.Height)
        CtrHOME_Risultati1.Dock = Windows.Forms.DockStyle.Fill
        CtrHOME_Risultati1.TabIndex = 0
        Controls.Add(CtrHOME_Risultati1)
        CtrHOME_Risultati1.Visible = visibile
        Application.DoEvents()

        ResumeLayout()


    End Sub

    ''' <summary>
    ''' Creates the tax-bonus page once; it has no prerequisite builders.
    ''' </summary>
    Private Sub Controlli_Istanzia_VERIFICHE()
        On Error Resume Next

        If Not ctrDetrazioni Is Nothing Then
            Exit Sub
        Else
            ctrDetrazioni = New BonusFiscali.ctrDetrazioni
        End If

        SuspendLayout()
        ctrDetrazioni.Name = "ctrDetrazioni"
        ctrDetrazioni.TabIndex = 0
        Controls.Add(ctrDetrazioni)
        ' This page is not docked: it sits five pixels from the left, one pixel below the ribbon
        ' plus PanelWizard_Top.
        ctrDetrazioni.Location = New Point(5, RibbonControl1.Height + PanelWizard_Top.Height + 1)
        ctrDetrazioni.Size = New Size(ctrHOME_datiGenerali1.Width, ctrHOME_datiGenerali1.Height)
        ctrDetrazioni.Visible = True
        Application.DoEvents()

        ResumeLayout()
    End Sub
    ''' <summary>
    ''' Creates the comparison page once, after the hidden results page, using the unit GUID chosen
    ''' below.
    ''' </summary>
    Private Sub Controlli_Istanzia_CONFRONTA(Optional ByVal guidsel As String = "")
        On Error Resume Next
        Controlli_Istanzia_RISULTATI(False)

        If Not ctrConfronta1 Is Nothing Then
            Exit Sub
        Else
            Dim Guid_Legge90 As String = ""
            ' A caller-supplied GUID wins. Without it, non-SuperBonus projects pick the building
            ' GUID when heating is centralised and there is more than one unit, otherwise the
            ' first unit's GUID. With centralised heating and 3 units the building GUID is used;
            ' with 1 unit, UnitàImmobiliari(0).GUID is used. For SuperBonus projects with no
            ' guidsel, the GUID stays empty.
            If Not guidsel = "" Then
                Guid_Legge90 = guidsel
            End If
            If Not progettoCorrente.SuperBonus And Guid_Legge90 = "" Then
                ' IIf evaluates both arguments, so UnitàImmobiliari(0) is read even when the
                ' building GUID is chosen. With no units this line fails, and under Resume Next
                ' Guid_Legge90 keeps its previous value.
                Guid_Legge90 = IIf(pEdificio.CENTRALIZZATO_Riscaldamento AndAlso pEdificio.UnitàImmobiliari.Count > 1, pEdificio.GUID, pEdificio.UnitàImmobiliari(0).GUID)
            End If

            ctrConfronta1 = New ctrTabConfronta(Guid_Legge90, pEdificio, progettoCorrente, FolderTemp)
        End If

        SuspendLayout()
        ctrConfronta1.Name = "ctrConfronat1"
        ctrConfronta1.TabIndex = 0
        Controls.Add(ctrConfronta1)
        ctrConfronta1.Location = New Point(5, RibbonControl1.Height + PanelWizard_Top.Height + 1)
        ctrConfronta1.Size = New Size(ctrHOME_datiGenerali1.Width, ctrHOME_datiGenerali1.Height)
        ctrConfronta1.Visible = True
        Application.DoEvents()

        ResumeLayout()
    End Sub
    ''' <summary>
    ''' Creates the CAM page once, hidden while it is set up, off-screen at (2000, 300) and not
    ''' docked.
    ''' </summary>
    Private Sub Controlli_Istanzia_CAM()
        On Error Resume Next

        If Not ctrCAM Is Nothing Then
            Exit Sub
        Else
            ctrCAM = New CAM.ctrCAM
            ctrCAM.Visible = False
        End If

        SuspendLayout()
        ctrCAM.Name = "ctrCAM"
        ctrCAM.TabIndex = 0
        Controls.Add(ctrCAM)
        ctrCAM.Location = New Point(2000, 300)
        ctrCAM.Size = New Size(ctrHOME_datiGenerali1.Width, ctrHOME_datiGenerali1.Height)
        ctrCAM.Visible = True
        Application.DoEvents()

        ResumeLayout()
    End Sub

    ''' <summary>
    ''' A Tag of "A" suppresses the sync. Otherwise the switch value is copied to the
    ''' automatic-calculation button in the status strip.
    ''' </summary>
    Private Sub SwitchButtonItem2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SwitchButtonItem2.ValueChanged
        On Error Resume Next
        If SwitchButtonItem2.Tag = "A" Then Exit Sub

        btnStatusStrip_CalcoloAutomatico.Checked = SwitchButtonItem2.Value


    End Sub

    ''' <summary>
    ''' Opens the cloud dialog modally. Only the structures tab sets a filter, to opaque elements,
    ''' thermal bridges, windows and materials; the other tabs keep the dialog's default. The form
    ''' is disposed after the dialog closes.
    ''' </summary>
    Private Sub btnCloud_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuick_Cloud.Click
        On Error Resume Next
        Dim frm As New frmCloud
        If RibbonControl1.SelectedRibbonTabItem Is newTabRelazione Then

        ElseIf RibbonControl1.SelectedRibbonTabItem Is newTabStrutture Then
            frm.CtrCloud1.Filtro = "OPACA_%;PONTE_TERMICO;SERRAMENTO;MATERIALE"
        ElseIf RibbonControl1.SelectedRibbonTabItem Is newTabZone Then

        ElseIf RibbonControl1.SelectedRibbonTabItem Is NewTABImpianti Then

        End If
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Hides every page that exists and is visible, so the next page shown is the only one on
    ''' screen. The general data page stays visible while TABAttuale is newTabRelazione.
    ''' </summary>
    Private Sub SpegniPagine()
        On Error Resume Next
        If Not ctrDetrazioni Is Nothing AndAlso ctrDetrazioni.Visible Then
            ctrDetrazioni.Visible = False
        End If

        If Not ctrCAM Is Nothing AndAlso ctrCAM.Visible Then
            ctrCAM.Visible = False
        End If

        'W
        If Not CtrHOME_ACS1 Is Nothing AndAlso CtrHOME_ACS1.Visible Then
            CtrHOME_ACS1.Visible = False
        End If

        If Not CtrHOME_Servizio_T1 Is Nothing AndAlso CtrHOME_Servizio_T1.Visible Then
            CtrHOME_Servizio_T1.Visible = False
        End If

        If Not CtrHOME_Risultati1 Is Nothing AndAlso CtrHOME_Risultati1.Visible Then
            CtrHOME_Risultati1.Visible = False
        End If

        If Not CtrDispersioni1 Is Nothing AndAlso CtrDispersioni1.Visible Then
            CtrDispersioni1.Visible = False
        End If

        If Not ctrHOME_Stampa2 Is Nothing AndAlso ctrHOME_Stampa2.Visible Then
            ctrHOME_Stampa2.Visible = False
        End If
        If Not ctrHOME_datiGenerali1 Is Nothing AndAlso ctrHOME_datiGenerali1.Visible Then
            If Not TABAttuale Is newTabRelazione Then
                ctrHOME_datiGenerali1.Visible = False
            End If
        End If

        If Not ctrConfronta1 Is Nothing AndAlso ctrConfronta1.Visible Then
            ctrConfronta1.Visible = False
        End If

        If Not PanelImpianti Is Nothing AndAlso PanelImpianti.Visible Then
            PanelImpianti.Visible = False
        End If
        If Not CtrHOME_ImpiantoH Is Nothing AndAlso CtrHOME_ImpiantoH.Visible Then
            CtrHOME_ImpiantoH.Visible = False
        End If
        If Not CtrHOME_ImpiantoC1 Is Nothing AndAlso CtrHOME_ImpiantoC1.Visible Then
            CtrHOME_ImpiantoC1.Visible = False
        End If
        If Not CtrHOME_Centrali1 Is Nothing AndAlso CtrHOME_Centrali1.Visible Then
            CtrHOME_Centrali1.Visible = False
        End If
        If Not CtrHOME_DatiGenerali_Strutture1 Is Nothing AndAlso CtrHOME_DatiGenerali_Strutture1.Visible Then
            CtrHOME_DatiGenerali_Strutture1.Visible = False
        End If
        If Not CtrHOME_Zone1 Is Nothing AndAlso CtrHOME_Zone1.Visible Then
            CtrHOME_Zone1.Visible = False
        End If
        If Not ctrBollette1 Is Nothing AndAlso ctrBollette1.Visible Then
            ctrBollette1.Visible = False
        End If
        ' Lets the hidden pages repaint before the caller shows another one.
        Application.DoEvents()
    End Sub

#End Region
#End Region

#Region "Confronta"

    ''' <summary>
    ''' The comparison buttons forward straight to ctrConfronta1, with no Nothing check or error
    ''' trap, so they rely on Controlli_Istanzia_CONFRONTA having run.
    ''' </summary>
    Private Sub btnConfronta_Duplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Duplica.Click
        ctrConfronta1.Scenari_Duplica()
    End Sub
    Private Sub btnConfronta_Elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Elimina.Click
        ctrConfronta1.Scenari_Elimina(True)
    End Sub
    Private Sub btnConfronta_Modifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Modifica.Click
        ctrConfronta1.ModificaElementoSelezionato()
    End Sub
    Private Sub btnConfronta_Modifica15459_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Modifica15459.Click
        ctrConfronta1.Val15459_Modifica()
    End Sub

    Private Sub btnConfronta_Nuovo15459_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Nuovo15459.Click
        ctrConfronta1.Val15459_Nuovo()
    End Sub

    ''' <summary>
    ''' One handler serves every new-scenario button. The late-bound sender.tag picks the scenario
    ''' kind, and the replacement type is always NESSUNO.
    ''' </summary>
    Private Sub btnConfronta_Nuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Nuovo.Click, btnConfronta_NuovoREN1.Click,
        btnConfronta_NuovoREN2.Click, btnConfronta_NuovoREN3.Click, btnConfronta_NuovoREN4.Click, btnConfronta_NuovoREN5.Click, btnConfronta_NuovoREN6.Click, btnConfronta_Nuovo_Schedule.Click, btnConfronta_NuovoVariante.Click
        On Error Resume Next
        ctrConfronta1.Scenari_NuovoScenario(sender.tag, TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.NESSUNO)
    End Sub


    Private Sub btnConfronta_Stampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Stampa.Click
        ctrConfronta1.RelazioneScenario()
    End Sub

    Private Sub btnConfronta_Stampa15459_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Stampa15459.Click
        ctrConfronta1.Val15459_Stampa()
    End Sub

    ''' <summary>
    ''' The submenu is rebuilt on each click and opened only if it ended up with entries.
    ''' </summary>
    Private Sub btnConfronta_StampaDiagnosiDinamica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_StampaDiagnosiDinamica.Click
        Crea_ButtonMenu_Confronta_Stampa_Dinamico(btnConfronta_StampaDiagnosiDinamica)
        If btnConfronta_StampaDiagnosiDinamica.SubItems.Count > 0 Then
            btnConfronta_StampaDiagnosiDinamica.Expanded = True
        End If

    End Sub

    ''' <summary>
    ''' Prints the diagnosis report and loads it into the print page. Dynamic projects go through
    ''' frmStampaDiagnosi and copy its output; other projects generate the Consip diagnosis
    ''' directly. Demo versions only get the demo message.
    ''' </summary>
    Private Sub btnConfronta_StampaDiagnosiDinamicaScenario_Click(sender As Object, e As EventArgs) Handles butStampa_RelazioneDiagnosiDin.Click
        On Error Resume Next
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        Dim document As String
        If progettoCorrente.isDinamico Then

            'diagnosi dinamica
            If ctrConfronta1 Is Nothing Then
                ' The comparison page may not exist yet when printing from the ribbon, so it is
                ' created, loaded and docked here.
                Controlli_Istanzia_CONFRONTA("")
                ctrConfronta1.New_Load()
                ctrConfronta1.Dock = DockStyle.Fill
            End If

            ' With no unit selected, the first entry is chosen, so GUID_Selezionata has a value
            ' for the print form.
            If ctrConfronta1.cmbUI.SelectedIndex = -1 Then
                ctrConfronta1.cmbUI.SelectedIndex = 0
            End If

            Dim frm As New frmStampaDiagnosi(ctrConfronta1.GUID_Selezionata, ctrConfronta1.GetGUID_Legge90, clDiagnosiPerStampa.E_TIPO_STAMPA.DIAGNOSI_DINAMICA, prog.normalizzaDiagnosiDinamica)
            ' The hourly engine is built once and cached on ctrConfronta1, so later prints reuse
            ' it.
            If ctrConfronta1.MotoreOrario Is Nothing Then
                ctrConfronta1.MotoreOrario = getMotoreH()
            End If
            frm.MotoreOrario = ctrConfronta1.MotoreOrario

            document = ""
            If frm.ShowDialog() = DialogResult.OK Then

                ' The text control is emptied before the new report name is taken and loaded.
                ctrHOME_Stampa1.TextControl1.Text = ""
                document = ctrHOME_Stampa1.GetNomeStampaDiagnosiDinamica

                If Programma.VersioneDEMO Then
                    document = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "dsgn.doc")
                End If

                ' Overwrites any report already at the target name. Loading below happens only if
                ' the copy succeeded and the file is then present.
                Err.Clear()
                IO.File.Copy(frm.nomeFileFinale, document, True)

                If Err.Number = 0 AndAlso IO.File.Exists(document) Then

                    If Programma.VersioneDEMO Then
                        ApriFile(document, True, True)
                    Else
                        ctrHOME_Stampa1.CaricaDocumento(document)

                        ' The third New_Load argument is True on this dynamic path and False on
                        ' the Consip path below.
                        ctrHOME_Stampa1.New_Load(folderTemp, False, True)
                        ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(document))
                    End If
                End If

            End If
            frm.Dispose()
        Else
            ' Non-dynamic projects skip the print form: the Consip report is written straight to
            ' the target name, with a status window that cannot be cancelled.
            document = ctrHOME_Stampa1.GetNomeStampaDiagnosiConsip
            If Programma.VersioneDEMO Then
                document = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "dsgn.doc")
            End If


            Using frm As New frmStatus
                frm.AnnullaAbilitato = False
                frm.Show()
                frm.BringToFront()
                Dim stampador As New clStampaDiagnosiConsip
                stampador.Stampa(document, frm)
                frm.Close()
                frm.Dispose()
            End Using

            ' The report is loaded only if generation actually produced the file.
            If IO.File.Exists(document) Then
                If Programma.VersioneDEMO Then
                    ApriFile(document, True, True)
                Else

                    ctrHOME_Stampa1.CaricaDocumento(document)

                    ctrHOME_Stampa1.New_Load(folderTemp, False, False)
                    ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(document))
                End If
            End If

        End If
    End Sub


    ''' <summary>
    ''' Starts the comparison wizard; any error it raises is swallowed.
    ''' </summary>
    Private Sub btnConfronta_Wizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfronta_Wizard.Click
        On Error Resume Next
        ctrConfronta1.Wizard()
    End Sub
#End Region


    ''' <summary>
    ''' Exports the project data for the tax-bonus workflow; errors are swallowed.
    ''' </summary>
    Private Sub btnConfronta_EsportaBonx_Click(sender As Object, e As EventArgs) Handles btnConfronta_EsportaBonx.Click
        On Error Resume Next
        IO_EsportaPerBonusFiscali()
    End Sub

    Private Sub btnConfronta_EsportaRelx_Click(sender As Object, e As EventArgs) Handles btnConfronta_EsportaRelx.Click
        On Error Resume Next
        ' The first argument is True only for non-dynamic projects; the second is always True.
        IO_EsportaInterventoPerProgetto(Not progettoCorrente.isDinamico, True)
    End Sub

    ''' <summary>
    ''' Checked means the cooling systems are collapsed, so the button then offers the expand icon
    ''' and the text "Mostra". The state is saved in the project and the cooling grid is reloaded so
    ''' it reflects the change.
    ''' </summary>
    Private Sub btnclimaC_Comprimi_CheckedChanged(sender As Object, e As EventArgs) Handles btnClimaC_Comprimi.CheckedChanged
        On Error Resume Next

        If btnClimaC_Comprimi.Checked Then
            btnClimaC_Comprimi.Image = My.Resources.espandi_16
            btnClimaC_Comprimi.Text = "Mostra"
        Else
            btnClimaC_Comprimi.Image = My.Resources.comprimi_16
            btnClimaC_Comprimi.Text = "Nascondi"
        End If
        progettoCorrente.SistemiC_Compressi = btnClimaC_Comprimi.Checked
        CtrHOME_ImpiantoC1.CtrLeZone1.Carica_Griglia(False)
    End Sub
End Class
