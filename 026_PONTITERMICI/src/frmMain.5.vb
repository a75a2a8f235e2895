' Event handlers for the main ribbon form. They cover the recent-files pane, the home-page folder
' links and switching between the drawing, calculation, print and report panels, and the code also
' opens the options dialog and sets up the form's state. Each tab handler follows the same order:
' it checks for pending changes with ModificaPendente, creates its panel's controls, hides every
' panel, records the tab in TabSelezionata, names the help PDF, shows its own panel and moves the
' help button. The calculation and print tabs also check the module licence and demo mode, and
' send the user back to the drawing tab if either check fails.
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot.Control
Imports devDept.Geometry
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ApriInteri
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Tipografia

Imports Triangle
Imports TERMOLOG.Archivi.PontiTermici.ONDATA.FEM.DT_v3_1
Partial Public Class frmMain
    Inherits RibbonForm




    ''' <summary>
    ''' After a new folder is chosen, the tooltip is reset to whatever Folder_Progetti now returns,
    ''' so it shows the current projects folder.
    ''' </summary>
    Private Sub btnRecenti_CambiaCartellaProgetti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecenti_Cartella.Click
        Call SelezionaCartella()
        btnRecenti_Cartella.Tooltip = Folder_Progetti()
    End Sub
    Private Sub btnRecenti_EliminaUltimi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecenti_Elimina.Click
        UltimiFiles_Elimina()
    End Sub
    ''' <summary>
    ''' The recent-files panes, filtered to ".pntx" files, are refreshed only when the shared
    ''' deletion reports success, and that result is passed back to the caller.
    ''' </summary>
    Private Function UltimiFiles_Elimina() As Boolean
        If UltimiFilesVarie.UltimiFiles_Elimina() Then
            ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".pntx")
            Return True
        End If
        Return False
    End Function
    Private Sub btnRecenti_AggiornaUltimi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecenti_Aggiorna.Click
        ' Same refresh as after a deletion, without deleting anything first.
        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".pntx")

    End Sub


#Region "HOME----------------------------------------------------------------------------------------------------------------------------------------------------"

    Private Sub CtrHome1_AvviaPonti()
        Termolog_AvviaPonti("")
    End Sub
    Private Sub CtrHome1_ApriFile(ByVal nomeFile As String)
        IO_Apri(nomeFile, False, "")
    End Sub
    '///home

    Private Sub linkFolderProgetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkFolderProgetti.Click
        On Error Resume Next
        ' ModifierKeys must equal Keys.Control exactly, so only Ctrl alone opens the temporary
        ' folder; Ctrl+Shift falls through to the projects folder.
        If Form.ModifierKeys = Keys.Control Then
            Process.Start(FolderTemp)
        Else
            ' If the projects folder is missing, its current path is passed back to
            ' SetFolder_Progetti before the folder is opened. Because of On Error Resume Next, any
            ' failure of Process.Start is silently ignored.
            If Not System.IO.Directory.Exists(Folder_Progetti()) Then
                SetFolder_Progetti(Folder_Progetti)
            End If
            Process.Start(Folder_Progetti)
        End If

    End Sub
    Private Sub linkFolderProgramma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkFolderProgramma.Click
        Process.Start(My.Application.Info.DirectoryPath)

    End Sub
    Private Sub linkFolderTutorials_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkFolderTutorials.Click
        Process.Start(Folder_Tutorials)

    End Sub
    Private Sub linkFAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkFAQ.Click
        MostraFAQNEWS(False)
    End Sub

#End Region
    Private Sub StatusStrip1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles StatusStrip1.Paint
        ' Draws a single gray line across the top edge of the status strip, as wide as the strip.
        e.Graphics.DrawLine(System.Drawing.Pens.Gray, 0, 0, StatusStrip1.Width, 0)
    End Sub
    Private Sub TABHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABHome.Click
        On Error Resume Next
        ' When ModificaPendente returns False, the switch stops before any panel is hidden, so the
        ' current panel stays as it is.
        If Not ModificaPendente() Then Exit Sub
        SpegniTuttiIPannelli()
        System.Windows.Forms.Application.DoEvents()

        TabSelezionata = sender
    End Sub


    Private Sub TABDisegno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABDisegno.Click
        If Not ModificaPendente() Then Exit Sub
        ' Controls are created before the panels are hidden, so the drawing panel exists when it
        ' is made visible below.
        Controlli_CreaDisegno()

        SpegniTuttiIPannelli()

        TabSelezionata = sender

        ' pnomefilehelpfast holds the help PDF that belongs to the active tab; each tab handler
        ' sets its own.
        pnomefilehelpfast = "help_ponti_disegno.pdf"

        ctrDisegno1.Visible = True
        ctrDisegno1.BringToFront()
        help_SpostaPulsante(RibbonBarDisegna_Last, frmFAQnew.E_COSA_ESPONGO.tutto)
        System.Windows.Forms.Application.DoEvents()

        ' New_Load runs only after the panel is visible and pending messages have been processed
        ' by DoEvents.
        ctrDisegno1.New_Load()
        NavigazioneAbilita(True)

    End Sub

    Private Sub TABCalcolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABCalcolo.Click
        On Error Resume Next
        If Not ModificaPendente() Then Exit Sub
        ' If the module is not enabled, the ribbon goes back to the drawing tab and nothing else
        ' changes.
        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.ponti, False) Then
            RibbonControl1.SelectedRibbonTabItem = TABDisegno
            Exit Sub
        End If
        If VersioneDEMO Then
            MessaggioDEMO("")
            RibbonControl1.SelectedRibbonTabItem = TABDisegno
            Exit Sub
        End If

        NavigazioneAbilita(False)
        ' The drawing is marked unmodified before the calculation view takes over.
        ctrDisegno1.Modificato = False 'di fatto era la prima volta che modificavamo :::'

        Controlli_CreaCalcolo()

        SpegniTuttiIPannelli()
        TabSelezionata = sender


        pnomefilehelpfast = "help_ponti_calcola.pdf"

        ctrCalcolo1.Visible = True
        ctrCalcolo1.BringToFront()
        help_SpostaPulsante(RibbonBarCalcolo_Last, frmFAQnew.E_COSA_ESPONGO.tutto)

        System.Windows.Forms.Application.DoEvents()

        ctrCalcolo1.New_Load()

        ' At least one calculation type must be checked; if neither is, PSI is chosen.
        If Not btnCalcolo_Calcolo_Muffa.Checked AndAlso Not btnCalcolo_Calcolo_PSI.Checked Then
            btnCalcolo_Calcolo_PSI.Checked = True
        End If

        ' The Muffa option is shown only when the bridge has a double calculation. Otherwise a PSI
        ' click is raised, so the PSI view is set up as if the user had pressed it.
        btnCalcolo_Calcolo_Muffa.Visible = ilPonte.DoppioCalcolo
        If Not ilPonte.DoppioCalcolo Then btnCalcolo_Calcolo_PSI.RaiseClick()

        'since 2022.0.x
        RibbonBarCalcolo_Visualizza.Width = 1000 'cosi trova la sua profondita'
        RibbonBarCalcolo_Visualizza.RecalcLayout()
    End Sub

    Private Sub TABStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABStampa.Click
        On Error Resume Next
        If Not ModificaPendente() Then Exit Sub

        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.ponti, False) Then
            RibbonControl1.SelectedRibbonTabItem = TABDisegno
            Exit Sub
        End If

        If VersioneDEMO Then
            MessaggioDEMO("")
            RibbonControl1.SelectedRibbonTabItem = TABDisegno
            Exit Sub
        End If

        Controlli_CreaStampa()

        SpegniTuttiIPannelli()
        pnomefilehelpfast = "help_ponti_stampa.pdf"
        ctrStampa1.Visible = True
        ctrStampa1.BringToFront()
        ' TabSelezionata still holds the previous tab here, because it is overwritten only further
        ' down. A print document is produced and loaded only when arriving from the calculation
        ' tab with at least one polygon and no document already in the temporary folder.
        If TabSelezionata Is Me.TABCalcolo Then
            If ilPonte.Poligoni.Count > 0 Then
                Dim f As String = PonteTermicoFEM_Stampa.GetNomeDOC(FolderTemp)
                If Not System.IO.File.Exists(f) Then
                    ctrCalcolo1.Stampa()
                    ctrStampa1.Carica(f)
                End If

            End If
        End If
        TabSelezionata = sender



        help_SpostaPulsante(RibbonBarStampa_Last, frmFAQnew.E_COSA_ESPONGO.tutto)

    End Sub
    Private Sub TABRelazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TABRelazione.Click
        If Not ModificaPendente() Then Exit Sub
        Controlli_CreaProgetto()

        ' Layout is suspended while the panels are swapped and resumed at the end, so the
        ' intermediate states are not laid out.
        Me.SuspendLayout()
        SpegniTuttiIPannelli()

        TabSelezionata = sender
        pnomefilehelpfast = "help_ponti_progetto.pdf"
        ' The report panel is placed where the drawing panel sits, so both occupy the same area.
        ctrProgetto1.Location = ctrDisegno1.Location
        ctrProgetto1.AvviatoDaProgettistaOCertificatore = pAvviatoDaProgettistaOCertificatore
        ctrProgetto1.BringToFront()
        ctrProgetto1.Visible = True
        ctrProgetto1.New_Load()

        help_SpostaPulsante(RibbonBarRelazione_Last, frmFAQnew.E_COSA_ESPONGO.tutto)
        Me.ResumeLayout()
    End Sub
    Private Sub btnStampa_Elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa_Elimina.Click
        On Error Resume Next
        ctrStampa1.Nuovo()

    End Sub


    Private Sub btnStampa_Salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa_Salva.Click
        On Error Resume Next
        ctrStampa1.Salva()
        ' Because of On Error Resume Next, an error from Salva is reported here through Err
        ' instead of stopping the handler.
        If Err.Number <> 0 Then MsgBox(Err.Description, vbExclamation, My.Resources.Resources.Attenzione)

    End Sub

    Private Sub btnStampa_Stampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa_Stampa.Click
        On Error Resume Next
        ctrStampa1.Stampa()
    End Sub

#Region "OPZIONI vs CALCOLA------------------------------------------------------------------------------------------------------------------------------------"


    ''' <summary>
    ''' Returns True only when the options dialog closes with OK. The dialog is disposed on both
    ''' paths, and the mesh and PSI flags decide what it shows.
    ''' </summary>
    Private Function Opzioni_Mostra(ByVal MostraMesh As Boolean, mostrapsi As Boolean) As Boolean

        On Error Resume Next

        Dim DLG As New frmCC

        DLG.AvviatoDaTERMOLOG = pAvviatoDaProgettistaOCertificatore
        DLG.nomedb = pNomeDB
        DLG.MostraMesh = MostraMesh
        DLG.MostraPSI = mostrapsi
        If DLG.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            DLG.Dispose()
            Return True
        Else
            DLG.Dispose()
            Return False
        End If
    End Function


#End Region

#Region "INIZIALIZZAZIONI--------------------------------------------------------------------------------------------------------------------------------------"

    Private Sub init_Variables()
        On Error Resume Next
        ' Startup puts the form in last-files mode and creates a new bridge object and the
        ' default-materials object before CaricaDefaultMateriali runs.
        Modo = E_MODO.E_SHOW_LASTFILES
        'inizializzazioni varie:
        ilPonte = New PonteTermicoFEM()
        iMaterialiDefault = New PonteTermicoFEM_DefaultMateriali

        CaricaDefaultMateriali()


    End Sub

#End Region

End Class
