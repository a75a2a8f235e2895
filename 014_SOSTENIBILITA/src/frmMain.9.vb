' Connects the main form's toolbar, lifecycle, keyboard and context-menu events to the project I/O
' routines (IO_Nuovo, IO_Apri, IO_Salva, IO_Chiudi) and to the drawing control Ig1. At startup,
' Shown reads the command line, sets ClGlobal.folderTemp, creates a new project and then opens a
' file if one was given. FormClosing runs IO_Chiudi and then deletes that temp folder when it lies
' under the program's own temp area. Printing is started either from the toolbar or from the
' Stampa event of frmFoto, which passes a text key as sender. Snap and view flags live on
' ClGlobal.edificio, and the context menu copies them into its check marks under the pEsci guard.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.IG
Imports SOSTENIBILITA.ProgettoSostenibilita

Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

    ''' <summary>
    ''' Passed to the login form's SettaProgramma when a trial session is closed in FormClosing.
    ''' </summary>
    Private Const cmbIGLAYERS As Integer = 13

#Region "Pulsanti di Toolbar"

#Region "Salva"

    Private Sub btnToolbarSave_Click(sender As System.Object, e As System.EventArgs) Handles btnToolbarSave.Click
        IO_Salva(False, False)
    End Sub

#End Region

#Region "Nuovo"

    Private Sub btnToolbarNuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnToolbarNuovo.Click
        IO_Nuovo(False)
    End Sub

#End Region

#Region "Apri"

    Private Sub btnToolbarApri_Click(sender As System.Object, e As System.EventArgs) Handles btnToolbarApri.Click
        ' Any error raised by the dialog or by opening the file is skipped silently, leaving the
        ' current project as it was.
        On Error Resume Next

        Dim win As New frmApriFile
        ' The comparisons group left to right, so the test is true only when the dialog returns
        ' OK.
        If win.ShowDialog = DialogResult.OK = True Then
            Dim nomefile As String = win.nomefile
            IO_Apri(nomefile, False, False)
        End If
    End Sub

#End Region

#Region "Stampa"

    ''' <summary>
    ''' Besides the toolbar click, frmFoto's Stampa event reaches this handler with sender set to
    ''' the key "relazione" or "dnsh", and that key chooses the document.
    ''' </summary>
    Private Sub btnToolbarStampa_Click(sender As System.Object, e As System.EventArgs) Handles btnToolbarStampa.Click
        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(cmbILLUMINAZIONE, False) Then Exit Sub

        Dim nomefile As String

        ' Only the report needs a calculated building; the DNSH document is produced without one.
        ' Answering Yes runs the calculate button and then carries on printing.
        If Not ilProgetto.Calcolato AndAlso sender <> "dnsh" Then
            If MsgBox("Per la compilazione della relazione è necessario aver calcolato l'edificio. Vuoi farlo ora?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then
                Exit Sub
            End If

            btnPannello_Calcola.PerformClick()
        End If
        ' With a key that matches neither branch the path stays empty, File.Exists returns False
        ' and nothing is opened.
        nomefile = ""
        Try

            Dim doc As New clStampaRelazione
            If sender = "relazione" Then
                ' The name is fixed inside the temp folder, so each print writes over the previous
                ' document.
                nomefile = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "Relazione sostenibilità.docx")
                doc.stampa(nomefile)

            ElseIf sender = "dnsh" Then
                nomefile = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "DNSH sostenibilità.docx")
                doc.stampaDNSH(nomefile)
            End If
            If IO.File.Exists(nomefile) Then
                ' Opens the generated document with the application the shell associates with
                ' .docx.
                System.Diagnostics.Process.Start(nomefile)
            End If
        Catch ex As Exception
            ' Any exception raised while generating or opening the document ends up in this one
            ' generic message.
            MsgBox("Errore di stampa")
        End Try
    End Sub
    ''' <summary>
    ''' Shared by three buttons. Holding Ctrl while clicking shows the summary form instead of the
    ''' photo/print dialog.
    ''' </summary>
    Private Sub btnToolbarDocFoto_Click(sender As Object, e As EventArgs) Handles buttonStampaRelazione.Click, buttonRegole.Click, buttonStampaDNSH.Click
        If Control.ModifierKeys = Keys.Control Then
            Dim frm As New frmRiepilogo
            frm.ShowDialog()
            Exit Sub
        End If
        Dim l As New frmFoto
        ' Select Case True runs the first case whose test is true, so tabs 0, 1 and 2 match the
        ' report, rules and DNSH buttons.
        Select Case True
            Case sender Is buttonStampaRelazione
                l.selezionaTAB(0)
            Case sender Is buttonRegole
                l.selezionaTAB(1)
            Case sender Is buttonStampaDNSH
                l.selezionaTAB(2)
        End Select
        ' The handler is attached before the modal dialog opens, so a Stampa raised inside it runs
        ' the print code. It is detached afterwards so the discarded dialog no longer points back
        ' to this form.
        AddHandler l.Stampa, AddressOf btnToolbarStampa_Click

        l.ShowDialog()
        RemoveHandler l.Stampa, AddressOf btnToolbarStampa_Click
    End Sub
#End Region

#End Region


    Private Sub frmMain_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Lets pending paint messages run, so the form is drawn before the drawing control
        ' refreshes.
        Application.DoEvents()
        Ig1.Aggiorna(True)
        On Error Resume Next

        Me.BringToFront()

        ' A VB array bound is its upper index, so the array always has one more slot than there
        ' are arguments: no arguments gives Length 1, one argument gives Length 2.
        Dim filecmd(My.Application.CommandLineArgs.Count) As String
        Dim ii As Integer

        For ii = 0 To My.Application.CommandLineArgs.Count - 1
            filecmd(ii) = My.Application.CommandLineArgs.Item(ii)
        Next


        If My.Application.CommandLineArgs.Count = 0 Then
            ' With no arguments this marker means "no file to open" and is tested further down.
            filecmd(0) = "*.SntX"
        End If

        If filecmd(0) <> "" Then
            Dim filesnt, tipoprogramma As String
            Dim index As Integer

            ' When there are more than two arguments, the third one is read as the program type.
            If My.Application.CommandLineArgs.Count > 2 Then
                tipoprogramma = My.Application.CommandLineArgs.Item(2)
            End If

            filesnt = filecmd(0)
            ' Length 1 means there were no arguments, so the temp folder is generated and the type
            ' depends on trial state. Otherwise the second slot names the temp folder.
            If filecmd.Length = 1 Then
                ClGlobal.folderTemp = Programma.GetTempFolder
                If Programma.IsProva AndAlso (Programma.ProvaScaduta() Or Programma.ProvaEDemo) Then
                    tipoprogramma = " demo"
                Else
                    tipoprogramma = " ok"
                End If
            Else
                ClGlobal.folderTemp = filecmd(1)
            End If
            pVersioneDEMO = False

            ' The temp folder has to exist before the new project is created or a file is opened.
            If Not Directory.Exists(ClGlobal.folderTemp) Then Directory.CreateDirectory(ClGlobal.folderTemp)

            Dim c As String
            ' A blank project is always created first; a file named on the command line is then
            ' opened over it.
            IO_Nuovo(True)
            ' The comparison ignores case, so any casing of the marker counts as "no file".
            If filesnt.ToLower <> "*.sntx" Then

                c = filesnt

                ' If the named file does not exist, the blank project stays open.
                If File.Exists(c) Then
                    Dim f As String
                    f = c
                    IO_Apri(f, True, True)
                End If
            Else
                ' Without a file, every argument is scanned; an argument "wizard" (case- and
                ' space-insensitive) sets intervention type 1. Empty slots are skipped.
                For index = 0 To filecmd.Count - 1
                    If filecmd(index) = "" Then Continue For
                    If filecmd(index).ToLower.Trim = "wizard" Then
                        'TIPO INTERVENTO
                        ilProgetto.Sostenibilita_TipoIntervento = 1
                    End If

                Next
            End If

            Application.DoEvents()
        Else
            ' Reached only when the first argument is an empty string; End then stops the whole
            ' application at once.
            MsgBox("Il programma non è stato avviato correttamente", MsgBoxStyle.Information, cTxtAttenzione)
            End
        End If

        If Programma.IsProva = False Then
            ' Outside trial mode, the demo state comes from the Green enablement check and is
            ' copied to Programma.
            pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoGreen(True)
            Programma.VersioneDEMO = pVersioneDEMO
        End If

        Modo_AggiornaCaption()
        Statistica.generaStatisticheAsync(Statistica.E_STATISTICA.TERMOLOG_GREEN, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString)
        Programma.ControllaTicket()

        Ig1.Visible = True

        PanelDisegno_Comandi.Visible = True
        PanelDisegno_Comandi.BringToFront()

        Generale_controllaChiaveNelProgramma()

        If Programma.IsProva = False AndAlso Programma.VersioneDEMO Then
            Programma.MessaggioModuloDEMO(cmbSOLARETH, Me, "")
        End If

    End Sub

    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Example: width 1600, PanelRight 200, scrollbar 17 gives 1600 - 470 - 200 - 17 = 913
        ' pixels for the left pane.
        SplitContainerMain.SplitterDistance = Me.Width - 470 - PanelRight.Width - SystemInformation.VerticalScrollBarWidth

        AIUTO_CreaControllo()

    End Sub

#Region "Form Closing"

    Private Sub frmMAIN_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        On Error Resume Next

        Dim tmp As Boolean = False
        ' When IO_Chiudi returns False the close is cancelled and no cleanup runs.
        If Not IO_Chiudi(tmp, pSaltaDomanda) Then
            e.Cancel = True
            Exit Sub
        End If

        If ClGlobal.folderTemp.ToLower <> "" Then
            ' Case-insensitive. Only a folder whose path starts with Folder_Temp2 joined with
            ' "temp_" is deleted, recursively; a folder passed on the command line elsewhere is
            ' kept.
            If ClGlobal.folderTemp.ToLower.StartsWith(System.IO.Path.Combine(Programma.Folder_Temp2.ToLower, "temp_")) Then
                If Directory.Exists(ClGlobal.folderTemp.ToLower) Then
                    If ClGlobal.folderTemp.ToLower.StartsWith(Programma.Folder_Temp2.ToLower) Then Directory.Delete(ClGlobal.folderTemp, True)
                End If

            End If
        End If

        If Programma.IsProva() AndAlso Not Programma.VersioneDEMO Then
            ' Clears any error left by earlier steps under Resume Next before the trial-closing
            ' dialog runs.
            Err.Clear()
            Dim l As New WebServiceRalvaLin.frmLogin
            l.SettaProgramma(cmbIGLAYERS)
            l.Owner = Me
            l.ChiudiProva(Abilitazione.CodiceClienteStrongAncheInTrial)

            ' The trial offer is opened only if the user asked for it in the login form.
            If l.RichiestaOfferta Then Programma.OffertaTRIAL()
            l.Dispose()
        End If

        ' Allows the close once the trial handling is done.
        e.Cancel = False
    End Sub

#End Region

#Region "Eventi Tastiera"

    Private Sub frmMAIN_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next


        ' While an internal panel holds focus, keys are left to that panel and no shortcut runs.
        If pPannelloCorrente IsNot Nothing AndAlso Not pPannelloCorrenteEsterno AndAlso pPannelloCorrente.hafocus Then Exit Sub


        ' While either archive panel is visible, every key is ignored here.
        If ctrPannello_Archivio IsNot Nothing AndAlso ctrPannello_Archivio.Visible Then
            Exit Sub

        End If

        If ctrPannello_ArchivioS IsNot Nothing AndAlso ctrPannello_ArchivioS.Visible Then
            Exit Sub

        End If

        ' While the project selector is open, Escape closes it and all other keys are ignored.
        If ctrSelezionaProgetti IsNot Nothing AndAlso ctrSelezionaProgetti.Visible Then
            If e.KeyCode = Keys.Escape Then
                ctrSelezionaProgetti.Chiudi()
            End If
            Exit Sub
        End If

        ' Escape in 3D mode returns Ig1 to selection mode, and the 3D button stays checked.
        If btnDisegna_3D.Checked = True And e.KeyCode = Keys.Escape Then
            Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_SELEZIONA)
            btnDisegna_3D.Checked = True


            Exit Sub
        End If

        ' Ig1 gets the key before the shortcuts below whenever it can accept it.
        If Ig1.Interfaccia_CanDoKeyDown Then Ig1.Interfaccia_DoKeyDown(Me, e)

        ' Only Ctrl+N, the F12 combinations and Ctrl+V act here; the other listed keys do nothing.
        Select Case e.KeyCode

            Case Keys.Escape
            Case Keys.L
            Case Keys.F
                If e.Control Then
                    Exit Sub
                End If
            Case Keys.E
            Case Keys.N
                If e.Control Then
                    IO_Nuovo(False)
                End If
            Case Keys.F5

            Case Keys.F12
                ' Alt disables all three. Ctrl+F12 opens, while Shift+F12 and Ctrl+Shift+F12 both
                ' save.
                If e.Control And Not (e.Shift Or e.Alt) Then btnToolbarApri.PerformClick()
                If e.Shift And Not (e.Control Or e.Alt) Then btnToolbarSave.PerformClick()
                If e.Control And e.Shift And Not e.Alt Then btnToolbarSave.PerformClick()
            Case Keys.Delete
            Case Keys.C
            Case Keys.V
                If e.Control Then
                    IG_IncollaDaEsterno()
                End If
            Case Keys.X
            Case Keys.Enter
            Case Keys.Insert
        End Select


    End Sub

    Private Sub frmMain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        On Error Resume Next
        If pPannelloCorrente IsNot Nothing AndAlso Not pPannelloCorrenteEsterno AndAlso pPannelloCorrente.hafocus Then Exit Sub
        ' Codes 46 and 44 are '.' and ','. Either one is replaced by the program's decimal
        ' separator, so with separator "," typing "." enters ",".
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then e.KeyChar = Programma.Sep_Dec
        End If


    End Sub

#End Region

#Region "Eventi comuni"

    ''' <summary>
    ''' The structure list is rebuilt first so that the item named by the sender's text can be found
    ''' and selected.
    ''' </summary>
    Private Sub ctrPannello_Archivio_Seleziona(sender As Object, e As EventArgs) Handles ctrPannello_Archivio.Seleziona
        On Error Resume Next
        initStrutture()
        ctrPannello_SelezionaStruttura.Seleziona(sender.ToString, True)
    End Sub
    Private Sub ctrPannello_ArchivioS_Seleziona(sender As Object, e As EventArgs) Handles ctrPannello_ArchivioS.Seleziona
        On Error Resume Next
        initStrutture()
        ctrPannello_SelezionaStruttura.Seleziona(sender.ToString, True)
    End Sub

    ''' <summary>
    ''' After a registration the structures are rebuilt and Ig1 re-enters its current mode, which
    ''' refreshes it.
    ''' </summary>
    Private Sub ctrPannello_Archivio_Registrato(sender As Object, e As EventArgs) Handles ctrPannello_Archivio.Registrato, ctrPannello_ArchivioS.Registrato

        initStrutture()

        Ig1.Modo_Cambia(Ig1.p_Modo)

    End Sub

    ''' <summary>
    ''' After an envelope edit, wall intersections are recomputed before redrawing. The next four
    ''' handlers follow the same pattern.
    ''' </summary>
    Private Sub ctrInvParete_Aggiorna(sender As Object, e As EventArgs) Handles ctrInvParete.Aggiorna
        Ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        Ig1.Aggiorna(False)
    End Sub

    Private Sub ctrInvCopertura_Aggiorna(sender As Object, e As EventArgs) Handles ctrInvCopertura.Aggiorna
        Ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        Ig1.Aggiorna(False)
    End Sub

    Private Sub ctrInvPAVIMENTO_Aggiorna(sender As Object, e As EventArgs) Handles ctrInvPavimento.Aggiorna
        Ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        Ig1.Aggiorna(False)
    End Sub

    Private Sub ctrInvSOFFITTO_Aggiorna(sender As Object, e As EventArgs) Handles ctrInvSoffitto.Aggiorna
        Ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        Ig1.Aggiorna(False)
    End Sub

    Private Sub ctrInvAPERTURA_Aggiorna(sender As Object, e As EventArgs) Handles ctrInvApertura.Aggiorna
        Ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
        Ig1.Aggiorna(False)
    End Sub




    ''' <summary>
    ''' Menu entries forward to the panel buttons, so both paths run the same code.
    ''' </summary>
    Private Sub LivelliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LivelliToolStripMenuItem.Click
        btnPannello_Livelli.PerformClick()
    End Sub
    Private Sub LayersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LayersToolStripMenuItem.Click
        btnPannello_Layers.PerformClick()
    End Sub
#End Region

#Region "Context Menù"

#Region "Help Screen per Context Menu"


    Private Sub RighelliToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles RighelliToolStripMenuItem.CheckedChanged

        ' These handlers flip the flag rather than read Checked. pEsci stops the sync in
        ' ContextMenuStrip1_Opening from raising CheckedChanged and flipping the flags back.
        If pEsci Then Exit Sub
        ClGlobal.edificio.RighelliON = Not ClGlobal.edificio.RighelliON
        Ig1.Aggiorna(False)
    End Sub

    Private Sub GrigliaToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles GrigliaToolStripMenuItem.CheckedChanged

        If pEsci Then Exit Sub

        ClGlobal.edificio.GridSHOW = Not ClGlobal.edificio.GridSHOW
        Ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Copies the current flags into the check marks each time the menu opens. pEsci is set during
    ''' the copy and cleared at the end.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next
        pEsci = True
        GrigliaToolStripMenuItem.Checked = ClGlobal.edificio.GridSHOW
        RighelliToolStripMenuItem.Checked = ClGlobal.edificio.RighelliON
        GuideToolStripMenuItem.Checked = ClGlobal.edificio.SnapGUIDE
        MagneticoToolStripMenuItem.Checked = ClGlobal.edificio.SnapMagnete
        OggettiToolStripMenuItem.Checked = ClGlobal.edificio.SnapOGGETTI
        OrizzontaleToolStripMenuItem.Checked = ClGlobal.edificio.SnapORTHO_Y
        OrtogonaleToolStripMenuItem.Checked = ClGlobal.edificio.SnapORTHO
        VeritcaleToolStripMenuItem.Checked = ClGlobal.edificio.SnapORTHO_X
        DisegnoDiSfondoToolStripMenuItem.Checked = ClGlobal.edificio.SnapDXF
        GrigliaToolStripMenuItem1.Checked = ClGlobal.edificio.SnapGriglia
        pEsci = False
    End Sub

    Private Sub OpzioniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpzioniToolStripMenuItem.Click
        On Error Resume Next
        Dim win As New frmOpzioniSnaps
        win.ModoCorrente = Ig1.Snap_GetId()
        If win.ShowDialog = DialogResult.OK Then
            ' On OK the snap collection is rebuilt and Ig1 picks its snap again from the current
            ' mode.
            ClGlobal.edificio.GliSnaps = New Snapss(True)
            Ig1.Snap_SelezionaInBaseAlModo()
        End If


    End Sub

#End Region

#Region "Implementazioni Righello Ribaltato"

    Private Sub Ig1_MenuContestuale(sender As Object, e As MouseEventArgs) Handles Ig1.MenuContestuale
        ' The coordinates are relative to Ig1, so the menu opens at the mouse position inside the
        ' control.
        ContextMenuStrip1.Show(Ig1, New Point(e.X, e.Y), ToolStripDropDownDirection.BelowRight)

    End Sub

#End Region

#Region "Implementazione Snap - GUIDE"

    Private Sub GuideToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GuideToolStripMenuItem.Click
        ' The snap toggles below use Click rather than CheckedChanged, so the Opening sync does
        ' not fire them and they need no pEsci guard. None of them redraws Ig1.
        ClGlobal.edificio.SnapGUIDE = Not ClGlobal.edificio.SnapGUIDE
    End Sub

#End Region

#Region "Implementazione Snap - MAGNETICO"

    Private Sub MagneticoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MagneticoToolStripMenuItem.Click
        ClGlobal.edificio.SnapMagnete = Not ClGlobal.edificio.SnapMagnete
    End Sub

#End Region

#Region "Implementazione Snap - OGGETTI"

    Private Sub OggettiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OggettiToolStripMenuItem.Click
        ClGlobal.edificio.SnapOGGETTI = Not ClGlobal.edificio.SnapOGGETTI
    End Sub

#End Region

#Region "Implementazione Snap - ORTOGONALE"

    Private Sub OrizzontaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OrizzontaleToolStripMenuItem.Click
        ' Orizzontale toggles SnapORTHO_Y, matching the mapping used when the menu opens.
        ClGlobal.edificio.SnapORTHO_Y = Not ClGlobal.edificio.SnapORTHO_Y
    End Sub

    Private Sub OrtogonaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OrtogonaleToolStripMenuItem.Click
        ClGlobal.edificio.SnapORTHO = Not ClGlobal.edificio.SnapORTHO
    End Sub

    Private Sub VeritcaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VeritcaleToolStripMenuItem.Click
        ' Veritcale toggles SnapORTHO_X, matching the mapping used when the menu opens.
        ClGlobal.edificio.SnapORTHO_X = Not ClGlobal.edificio.SnapORTHO_X
    End Sub

#End Region

#Region "Implementazione Snap - DISEGNO DI SFONDO"

    Private Sub DisegnoDiSfondoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisegnoDiSfondoToolStripMenuItem.Click
        ' Toggles snapping to the background drawing, stored as SnapDXF.
        ClGlobal.edificio.SnapDXF = Not ClGlobal.edificio.SnapDXF
    End Sub

#End Region

#Region "Implementazione Snap - GRIGLIA"

    Private Sub GrigliaToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles GrigliaToolStripMenuItem1.Click
        ' Toggles grid snapping. It is separate from GridSHOW, which only controls whether the
        ' grid is shown.
        ClGlobal.edificio.SnapGriglia = Not ClGlobal.edificio.SnapGriglia
    End Sub

#End Region

#End Region

End Class
