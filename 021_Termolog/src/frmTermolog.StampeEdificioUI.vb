' Ribbon command handlers for the main form. They jump to the screen that owns a reported error,
' produce print documents and show them in the print panel, pass envelope-table and
' graphic-insertion commands to the dispersions control, and create, duplicate or delete
' buildings, units and rooms through the zones control. Many handlers start with On Error Resume
' Next, so a failing statement is skipped and the handler goes on with the next one instead of
' stopping. The print handlers follow one pattern: build a file name in the temporary folder, run
' FrmStampaAutomatica, take its output name, then load, refresh and select that file in
' ctrHOME_Stampa1. The delete handlers check isLocked and the selected GUID before changing the
' pEdificio collections, and reload the grid at the end.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.IO.Compression
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.SiglaTRS
Imports TERMOLOG.Archivi.Contabilizzazione
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar.SuperGrid
Imports TERMOLOG.Archivi.Errori
Imports RensaTra
Imports TERMOLOG.Archivi.VersionamentoDipendente
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.DotNetBar.Metro
Imports [Shared] = TERMOLOG.Archivi.Componente.Shared
Imports TERMOLOG.Archivi.Strutture.Concreti
Imports TERMOLOG.Archivi.Strutture.Componenti
Imports TERMOLOG.Archivi.Strutture
Imports SicurezzaSismica = TERMOLOG.Archivi.Strutture.Componenti.SicurezzaSismica
Imports DesignDataHelper = Syncfusion.Windows.Forms.Diagram.DesignDataHelper
Imports DevComponents.DotNetBar.TabStrip
Imports DevComponents.DotNetBar.Rendering
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports DevComponents.Editors
Imports DevComponents.Editors.ComboItem
Imports TERMOLOG.Archivi.Involucro
Imports DevComponents.Editors.DoubleInput
Imports devDept.Eyeshot.Labels
Imports TERMOLOG.Archivi.ScalaCromatica
Imports TERMOLOG.Computi.ProprietaRelazione
Imports TERMOLOG.Archivi.Errori.SmartErrorManaging
Imports TERMOLOG.Archivi.Computi
Imports TERMOLOG.CommessaAlbero
Imports TERMOLOG.Strumenti.AbilitazioneCache
Imports TERMOLOG.Archivi.TopoRet
Imports TERMOLOG.CAD
Imports TERMOLOG.XCAD2D
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Impianto
Imports TERMOLOG.Archivi.Impianto.Generatore
Imports TERMOLOG.Archivi.Impianto.UniEmettitrice
Imports DevComponents.Schedule.Model
Imports [Event] = TERMOLOG.Computi.CalendarioMasterChecklist.Event
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi.Preventivo
Imports SuperBonus = TERMOLOG.Archivi.SuperBonus
Imports TERMOLOG.Archivi.Errori.Errore
Imports TERMOLOG.Archivi.Zona


Partial Public Class frmTermolog
    Inherits RibbonForm

#Region "Ribbon"

#End Region

#Region "dichiarazioni private"



















    'Gestione work directory di lavoro temporanea

    Public ApeSmart As Boolean


#End Region

#Region "#PROGETTO Corrente"

#End Region

    ''' <summary>
    ''' Chooses the ribbon tab from the error category. For generators and structures it also reads
    ''' the tag to find the item involved. The tag is split on "|": field 1 is converted to an
    ''' integer and fields 0 and 2 are passed as strings. For example "A|3|B" gives
    ''' TrovaElementoRelazione(3, "B", "A") for generators and (3, "A") for structures. If the tag
    ''' has too few fields, the indexing fails and On Error Resume Next skips that statement.
    ''' </summary>
    Private Sub VaiErrore(ByVal tab As frmErrori.E_ERRORE, ByVal tag As String)
        On Error Resume Next

        ' The ribbon is turned back on first, so the user does not end up on the target tab with
        ' the ribbon still disabled.
        If Not RibbonControl1.Enabled Then RibbonControl1.Enabled = True

        Select Case tab
            Case frmErrori.E_ERRORE.DATI_GENERALI
                newTabRelazione.RaiseClick(eEventSource.Code)
                ' DoEvents lets the tab switch finish handling its pending messages before the
                ' handler goes on.
                Application.DoEvents()

            Case frmErrori.E_ERRORE.GENERATORI
                NewTABImpianti.RaiseClick(eEventSource.Code)
                ' The plant tab is clicked first and then the generators sub-tab is selected. The
                ' SERVIZIO_C, H and W cases follow the same two steps with their own sub-tab.
                TabControlImpianti.SelectedTab = TabG
                Application.DoEvents()
                If tag IsNot Nothing AndAlso tag.Contains("|") Then
                    'Seleziono l'oggetto nel tab che devo modificare.. per gestire anche
                    'gli errori calcolati al volo come questo!
                    CtrHOME_Centrali1.CtrLeZone1.TrovaElementoRelazione(CInt(tag.Split("|"c)(1)), tag.Split("|"c)(2), tag.Split("|"c)(0))
                End If

            Case frmErrori.E_ERRORE.INVOLUCRO
                newTabInvolucro.RaiseClick(eEventSource.Code)
                Application.DoEvents()

            Case frmErrori.E_ERRORE.SERVIZIO_C
                NewTABImpianti.RaiseClick(eEventSource.Code)
                TabControlImpianti.SelectedTab = TabC
                Application.DoEvents()

            Case frmErrori.E_ERRORE.SERVIZIO_H
                NewTABImpianti.RaiseClick(eEventSource.Code)
                TabControlImpianti.SelectedTab = TabH
                Application.DoEvents()

            Case frmErrori.E_ERRORE.SERVIZIO_W
                NewTABImpianti.RaiseClick(eEventSource.Code)
                TabControlImpianti.SelectedTab = TabW
                Application.DoEvents()

            Case frmErrori.E_ERRORE.STRUTTURE
                newTabStrutture.RaiseClick(eEventSource.Code)
                Application.DoEvents()
                If tag IsNot Nothing AndAlso tag.Contains("|") Then
                    'Seleziono la struttura indicata dall'errore e la apro in modifica
                    If CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.TrovaElementoRelazione(CInt(tag.Split("|"c)(1)), tag.Split("|"c)(0)) Then
                        CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.Modifica_Elemento_Relazione()
                    End If

                End If

            Case frmErrori.E_ERRORE.ZONE
                newTabZone.RaiseClick(eEventSource.Code)
                Application.DoEvents()

            Case frmErrori.E_ERRORE.CONFRONTA
                newTABConfronta.RaiseClick(eEventSource.Code)
                Application.DoEvents()

            Case frmErrori.E_ERRORE.VERIFICHE
                newTabVerifiche.RaiseClick(eEventSource.Code)
                Application.DoEvents()

            Case frmErrori.E_ERRORE.CALCOLO
                newTabCalcolo.RaiseClick(eEventSource.Code)
                Application.DoEvents()

        End Select
    End Sub


    Private Sub butStampa_Opzioni_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butStampa_Opzioni.Click
        'RIBBON
        On Error Resume Next
        ' Opens the general settings dialog directly on its print tab. The Using block disposes
        ' the form when the dialog closes.
        Using form As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Stampa)
            form.ShowDialog()
        End Using
    End Sub

    Private Sub btnStampe_VerbaleModello_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStampe_VerbaleModello.Click
        On Error Resume Next
        ' Prints the template of the site survey report. The object is used only for this one
        ' call.
        Dim stampa As New clStampaSopralluogo
        stampa.StampaModello(True)
        stampa = Nothing
    End Sub

    ''' <summary>
    ''' Returns the path chosen in the survey pre-print dialog, but only when it is not empty and
    ''' the file exists on disk. In every other case it returns "". Returning from inside the Using
    ''' block still disposes the form.
    ''' </summary>
    Private Shared Function Stampa_Sopralluogo() As String
        On Error Resume Next
        Using form As New frmPrestampaSopralluoghi
            form.ShowDialog()
            If form.nomeFileSopralluogo <> "" AndAlso File.Exists(form.nomeFileSopralluogo) Then
                Return form.nomeFileSopralluogo
            End If
            Return ""
        End Using
    End Function

    Private Sub btnStampe_Modello_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStampe_Modello.Click
        On Error Resume Next
        Dim chiudi As Boolean = False
        ' The output name is built from "Relazione_rilievo.doc" inside FolderTemp. It is only a
        ' first guess: the name actually used is read back from the form after printing.
        Dim myFile As String = Programma.NomeProgressivo(FolderTemp, "Relazione_rilievo.doc")
        Dim numDispersioni As Integer = clCollezioneDispersioni_11300.NumDispTot(ClGlobal.folderTemp, True, True)
        ' Above 2000 dispersions the user is only warned. The print still goes ahead with the
        ' attachments included.
        If numDispersioni > 2000 Then
            MsgBox("Sono presenti più di 2000 dispersioni, ti consigliamo di stampare gli allegati separatamente", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
        ' The form is shown modally only while chiudi is still False. The template file
        ' RelazioneModello.txt from the templates folder drives the content.
        Using form = New FrmStampaAutomatica(progettoCorrente, pEdificio, FolderTemp, myFile, ClGlobal.E_COSA_STAMPO.RELAZIONE_MODELLO, chiudi, Path.Combine(Programma.Folder_Templates, "RelazioneModello.txt"), Nothing)
            If Not chiudi Then
                form.ShowDialog()
            End If
            ' The name the form reports replaces the guessed name, so the panel loads the file
            ' that was really produced.
            myFile = form.nomeFileoutput
        End Using
        ' The order matters: add the document, reload the panel's list from the temporary folder,
        ' then select the new entry by its file name without the path.
        ctrHOME_Stampa1.CaricaDocumento(myFile)
        ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
        ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(myFile))
    End Sub

    Private Sub btnStampe_DettaglioIsolamento_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStampe_DettaglioIsolamento.Click
        ' Prints the envelope detail with False and an empty string, the same entry point other
        ' commands reach with different arguments.
        Stampe_DettagliInvolucro(False, "")
    End Sub

    Private Sub butStampe_AnalisiDinamica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butStampe_AnalisiDinamica.Click
        On Error Resume Next
        'Il nome della funzione non è proprio un granchè
        ' Può stampare l'analisi dinamica e/o le mancanze
        If CtrHOME_Risultati1 IsNot Nothing Then
            CtrHOME_Risultati1.Relazione()
        End If
    End Sub


    Private Sub butStampe_Progetto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butStampe_Progetto_Invernale.Click
        Stampa_ProgettoInvernale()
    End Sub

    Private Sub butStampe_RelazioneCompila_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butStampe_RelazioneCompila.Click

        On Error Resume Next
        Dim myFile As String
        Dim chiudi2 As Boolean
        ' When the program runs as Logical and only Ctrl is held, a dialog opens instead of the
        ' report being printed. And evaluates both operands.
        If Programma.isLogical And Control.ModifierKeys = Keys.Control Then
            Dim dialogo As New dialog1
            dialogo.ShowDialog()
        Else
            ' The licence module checked depends on the project type. SoloBonusFiscali is tested
            ' before SuperBonus. For example, a project with both flags set is checked against the
            ' BonusFiscali module but is still printed through the SuperBonus path below.
            If progettoCorrente.SoloBonusFiscali Then
                If Not cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.BonusFiscali, False) Then Exit Sub
            ElseIf progettoCorrente.SuperBonus Then
                If Not cache.SuperbonusAbilitato_MessaggioGOPRO(False) Then Exit Sub
            Else
                If Not cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Progettista, False) Then Exit Sub
            End If

            ' SuperBonus projects get their own technical report and skip both the
            ' calculation-print check and the progress-bar flow.
            If progettoCorrente.SuperBonus Then
                SuperBonus_StampaLegge10()
            Else
                'L'utente ha fatto la stampa del calcolo?
                If Not ControllaCalcoloStampa() Then Exit Sub

                ' The base name comes from StampaGenerica with a .doc extension added, and it is
                ' placed in the temporary folder the same way as the survey report.
                myFile = Programma.NomeProgressivo(FolderTemp, StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(True) & ".doc")


                ' The progress bar and status label are shown while FrmStampaAutomatica is being
                ' built, because the bar is passed to its constructor. They are hidden again
                ' before the dialog opens.
                ProgressBar.Visible = True
                lblStatus.Text = My.Resources.Caricamento_informazioni_aggiu
                lblStatus.Visible = True
                chiudi2 = False
                ' Autosave is held off for the whole print and turned back on at the end. Because
                ' of On Error Resume Next, a failure in between does not skip the re-enable.
                IO_AutoSave_InibisciTemporaneo(True)
                Using form = New FrmStampaAutomatica(progettoCorrente, pEdificio, FolderTemp, myFile, ClGlobal.E_COSA_STAMPO.relazione, chiudi2, "", ProgressBar)
                    ProgressBar.Value = ProgressBar.Maximum
                    ProgressBar.Visible = False
                    lblStatus.Visible = False
                    If Not chiudi2 Then
                        form.ShowDialog()
                    End If
                    myFile = form.nomeFileoutput
                End Using
                Me.ctrHOME_Stampa1.CaricaDocumento(myFile)
                ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
                ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(myFile))

                IO_AutoSave_InibisciTemporaneo(False)
            End If

        End If
    End Sub

    Private Sub btnCalcolo_EsportaUCREdil_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCalcolo_EsportaUCREdil.Click, butStampe_EsportaUCREdil.Click
        On Error Resume Next
        ' Academy licences, and trial copies where NGP is not above nrUIRisultati, only get a
        ' message and the sample prints. All others open the UCR Edil export dialog. Both the
        ' calculation button and the print button run this handler.
        If Abilitazione.Academy() Or (Programma.IsProva() And Programma.NGP <= nrUIRisultati) Then
            MsgBox(String.Format(My.Resources.Questa_funzione_non_è_disponib1, Programma.NomeProgramma2()), vbInformation, My.Resources.Attenzione)
            Programma.Prova_VisualizzaEsempiStampa()
        Else
            Using form = New frmUCR_Edil
                form.ShowDialog()
            End Using
        End If
    End Sub


#Region "INVOLUCRO da ribbon"

    ''' <summary>
    ''' The envelope table buttons hand the command to the matching handler of CtrDispersioni1. Only
    ''' duplicate is wrapped in On Error Resume Next.
    ''' </summary>
    Private Sub btnInvolucroTabella_Duplica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucroTabella_Duplica.Click
        On Error Resume Next
        CtrDispersioni1.butDuplica_Click()
    End Sub

    Private Sub btnInvolucroTabella_Elimina_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucroTabella_Elimina.Click
        CtrDispersioni1.butElimina_Click()
    End Sub

    Private Sub btnInvolucroTabella_Giu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucroTabella_Giu.Click
        CtrDispersioni1.butGiu_Click()
    End Sub

    Private Sub btnInvolucroTabella_Modifica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucroTabella_Modifica.Click
        CtrDispersioni1.butModifica_Click()
    End Sub

    Private Sub btnInvolucroTabella_Detrai_Click1(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucroTabella_Detrai.Click
        CtrDispersioni1.butDetrai_Click()
    End Sub

    Private Sub btnInvolucroTabella_NonDetrai_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucroTabella_NonDetrai.Click
        CtrDispersioni1.butNonDetrarre_Click()
    End Sub

    Private Sub btnInvolucroTabella_Su_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucroTabella_Su.Click
        CtrDispersioni1.butSu_Click()
    End Sub

    Private Sub btnInvolucroTabella_Riorienta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucroTabella_Riorienta.Click
        CtrDispersioni1.butOrienta_Click()
    End Sub

    ''' <summary>
    ''' The table's replace button and the graphic editor's replace button share this handler.
    ''' </summary>
    Private Sub btnInvolucroTabella_Sostituisci_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucroTabella_Sostituisci.Click, btnInvolucroIG_Sostituisci.Click
        CtrDispersioni1.butSostituisci_Click()
    End Sub


    ''' <summary>
    ''' Esporta la griglia visibile dell'involucro (tabellare o tabellare grafico).
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnInvolucroEsporta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucroEsporta.Click
        On Error Resume Next
        ' Exports the grid behind whichever of the two table pages is selected. Any other page
        ' selected means no export.
        If CtrDispersioni1.TabControlAdv1.SelectedTab Is CtrDispersioni1.TabPageAdv_Tabellare Then
            CtrDispersioni1.Griglia_Esporta(CtrDispersioni1.GridDispersioni)
        ElseIf CtrDispersioni1.TabControlAdv1.SelectedTab Is CtrDispersioni1.TabPageAdv_TabellareGrafico Then
            CtrDispersioni1.Griglia_Esporta(CtrDispersioni1.grigliaDispersioni)
        End If
    End Sub

#End Region


#Region "#IG GRAFICO   Involucro"

    Private Sub btnInvolucro_OstacoloV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucro_OstacoloV.Click

        ' Modifier keys are compared by equality, so only one key held alone changes the mode:
        ' Ctrl gives a tree, Shift a pillar, Alt a parapet. A combination such as Ctrl+Shift
        ' matches none of them and falls through to a plain obstacle.
        If Control.ModifierKeys = Keys.Control Then
            CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_ALBERO)
        ElseIf Control.ModifierKeys = Keys.Shift Then
            CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_PILASTRO)
        ElseIf Control.ModifierKeys = Keys.Alt Then
            CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_PARAPETTO)
        Else
            CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_OSTACOLO)
        End If
    End Sub

    ''' <summary>
    ''' The buttons from here on set the Ig1 insertion mode directly, with no modifier handling.
    ''' </summary>
    Private Sub btnDisegnaPilastro_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucro_Disegna_Altro_Pilastro.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_PILASTRO)
    End Sub

    Private Sub btnDisegnaColonnina_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucro_Disegna_Altro_Colonnina.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_COLONNINA)

    End Sub

    Private Sub btnDisegnaParapetto_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucro_Disegna_Altro_Parapetti.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_PARAPETTO)
    End Sub

    Private Sub btnDisegnaAlbero_click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucro_Disegna_OstacoloAlbero.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_ALBERO)
    End Sub

    Private Sub btnInvolucro_AggettoV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucro_AggettoV.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_AGGETTOV)
    End Sub

    Private Sub btnInvolucro_AggettoO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucro_AggettoO.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_AGGETTOH)
    End Sub

    Private Sub btnInvolucro_AggettoI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInvolucro_AggettoI.Click
        CtrDispersioni1.Ig1.Modo_Cambia(IG.IG.E_MODO.E_INSERT_AGGETTOINCLINATO)
    End Sub

#End Region


#Region "lo faccio partire separato"

    ''' <summary>
    ''' With the FEM thermal-bridge licence, the external thermal-bridge tool is started through
    ''' Programma with the current database name. Without it, frm_Ponte2 opens modally, owned by
    ''' this form, on the temporary folder.
    ''' </summary>
    Public Sub Termolog_AvviaPonti(Optional NomeFile As String = "")
        On Error Resume Next
        If Abilitazione.AbilitatoPontiTermiciFEM(True) Then
            Programma.Termolog_AvviaPonti("", "", Programma.Nome_db, False)
        Else
            Using form As New frm_Ponte2(Nothing, 0, True, False, FolderTemp, True)
                form.ShowDialog(Me)
            End Using
        End If
    End Sub

#End Region


#Region "ZONE EDIFICIO, UI, LOCALE Copia incolla button"

    ''' <summary>
    ''' Does nothing while the zones control is locked. The register/cancel panel is shown before
    ''' the new building is created, so the user can confirm or drop it.
    ''' </summary>
    Private Sub btnEdificio_Nuova_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdificio_Nuovo.Click
        On Error Resume Next
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub
        CtrHOME_Zone1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
        CtrHOME_Zone1.CtrLeZone1.Nuovo_Edificio()
    End Sub

    ''' <summary>
    ''' Duplication uses the zones control's copy and paste menu items in that order, so it needs a
    ''' selected building. Without one, the user is told and nothing is copied.
    ''' </summary>
    Private Sub btnEdificio_Duplica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdificio_Duplica.Click
        On Error Resume Next
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub

        Dim myGuid As String
        myGuid = CtrHOME_Zone1.CtrLeZone1.GUID_EdificioSelezionato
        If myGuid = "" Then
            MsgBox(My.Resources.E_necessario_selezionare_l_edi, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        CtrHOME_Zone1.CtrLeZone1.CopiaToolStripMenuItem.PerformClick()
        CtrHOME_Zone1.CtrLeZone1.IncollaToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnEdificio_Elimina_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdificio_Elimina.Click
        On Error Resume Next
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub
        ' In APESMART mode buildings cannot be deleted.
        If ApeSmart Then
            MsgBox(My.Resources.In_APESMART_non_è_possibile_el, MsgBoxStyle.Information, "APESMART")
            Exit Sub
        End If

        If CtrHOME_Zone1.CtrLeZone1.GUID_EdificioSelezionato = "" Then
            MsgBox(My.Resources.E_necessario_selezionare_l_edi0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        'se ho un edificio posso controllare se ci sono unità immobiliari ad esso associate
        Dim Prosegui As Boolean = True
        ' A building is deleted only when no unit still points to its GUID. A single linked unit
        ' is enough to block the deletion.
        For TeleComando As Integer = 0 To pEdificio.UnitàImmobiliari.Count - 1
            If pEdificio.UnitàImmobiliari(TeleComando).Edificio = CtrHOME_Zone1.CtrLeZone1.GUID_EdificioSelezionato Then
                Prosegui = False
                Exit For
            End If
        Next
        If Prosegui = False Then
            MsgBox("Non posso eliminare un edificio che ha delle unità immobiliari associate", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim index As Integer
        Dim Nome As String
        Nome = ""
        ' Finds the position and name of the selected building, used for the confirmation text and
        ' for RemoveAt.
        For TeleComando As Integer = 0 To pEdificio.Edifici.Count - 1
            If pEdificio.Edifici(TeleComando).GUID = CtrHOME_Zone1.CtrLeZone1.GUID_EdificioSelezionato Then
                index = TeleComando
                Nome = pEdificio.Edifici(TeleComando).Nome
                Exit For
            End If
        Next
        If MsgBox(String.Format(My.Resources.Elimino_l_edificio_0_L_operazi, Nome), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        pEdificio.Edifici.RemoveAt(index)
        For TeleComando As Integer = 0 To pEdificio.UnitàImmobiliari.Count - 1
            If pEdificio.UnitàImmobiliari(TeleComando).Edificio = CtrHOME_Zone1.CtrLeZone1.GUID_EdificioSelezionato Then
                If pEdificio.Edifici.Count > 0 Then
                    pEdificio.UnitàImmobiliari(TeleComando).Edificio = pEdificio.Edifici(0).GUID
                Else
                    pEdificio.UnitàImmobiliari(TeleComando).Edificio = ""
                End If
            End If
        Next

        ' After the collections change, the ribbon bar of services is resized and the grid
        ' reloaded from the new data.
        Resize_RibbonBar_Servizi()

        CtrHOME_Zone1.CtrLeZone1.Carica_Griglia(False, False)

    End Sub

    Private Sub btnUI_Nuova_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUI_Nuova.Click
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub
        ' Projects linked to a SuperBonus designer ask for confirmation before a unit is added.
        ' Answering No leaves everything unchanged.
        If ClGlobal.prog.SuperBonusProgettista Then
            If MsgBox(My.Resources.Attenzione__questo_è_un_file_di_progetto_legato_, MsgBoxStyle.YesNo Or
                      MsgBoxStyle.Information, My.Resources.Attenzione) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        CtrHOME_Zone1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
        CtrHOME_Zone1.CtrLeZone1.Nuova_UI("")

    End Sub

    Private Sub btnUI_Duplica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUI_Duplica.Click
        On Error Resume Next
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub

        Dim myGuid As String
        Dim del As Integer

        myGuid = CtrHOME_Zone1.CtrLeZone1.GUID_UISelezionata
        If myGuid = "" Then
            MsgBox(My.Resources.E_necessario_selezionare_l_uni0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        ' frmNumero asks how many copies to make, and each loop pass runs one copy and one paste.
        ' For example 3 gives three new units. A value of 0 or less runs no pass.
        Using form As New frmNumero
            If form.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                del = form.Numero
                For i As Integer = 1 To del
                    CtrHOME_Zone1.CtrLeZone1.CopiaToolStripMenuItem.PerformClick()
                    CtrHOME_Zone1.CtrLeZone1.IncollaToolStripMenuItem.PerformClick()
                Next
            End If
        End Using

    End Sub

    Private Sub btnUI_Elimina_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUI_Elimina.Click
        On Error Resume Next
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub

        If ClGlobal.prog.SuperBonusProgettista Then
            If MsgBox(My.Resources.Attenzione__questo_è_un_file_di_progetto_legato_, MsgBoxStyle.YesNo Or
                      MsgBoxStyle.Information, My.Resources.Attenzione) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        If ApeSmart Then
            MsgBox(My.Resources.In_APESMART_non_è_possibile_el0, MsgBoxStyle.Information, "APESMART")
            Exit Sub
        End If

        If CtrHOME_Zone1.CtrLeZone1.GUID_UISelezionata = "" Then
            MsgBox(My.Resources.E_necessario_selezionare_l_uni1, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        ' Zones still attached to the unit must be removed before the unit itself.
        If CtrHOME_Zone1.CtrLeZone1.ContaZoneUISelezionata() > 0 Then
            MsgBox(My.Resources.Prima_di_rimuovere_l_unità_imm, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' A unit can be deleted only when at least two exist. The last remaining unit is refused
        ' with a message.
        If pEdificio.UnitàImmobiliari.Count > 1 Then

            ' Active solar or photovoltaic systems of the current state that serve this unit, and
            ' serve exactly one unit, block the deletion. The message names the system.
            For Each ixc In pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                If ixc.ServeUI(CtrHOME_Zone1.CtrLeZone1.GUID_UISelezionata) AndAlso
                        ixc.UIServite(ClGlobal.edificio.UnitàImmobiliari).Count = 1 Then

                    MsgBox(My.Resources.Prima_di_rimuovere_l_unità_imm0 & ixc.Nome & "].", MsgBoxStyle.Information, My.Resources.Attenzione)
                    Exit Sub
                End If
            Next

            If MsgBox(My.Resources.Elimino_l_unità_immobiliare_se, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

            For TeleComando As Integer = 0 To pEdificio.UnitàImmobiliari.Count - 1
                If pEdificio.UnitàImmobiliari(TeleComando).GUID = CtrHOME_Zone1.CtrLeZone1.GUID_UISelezionata Then
                    ' Removal stops at the first GUID match, so the index shift caused by RemoveAt
                    ' never affects the loop.
                    pEdificio.UnitàImmobiliari.RemoveAt(TeleComando)

                    Exit For
                End If
            Next
            ' After the removal, the scenario and unit files in the temporary folder are brought
            ' back in line with the remaining units.
            Certificazione.Scenari.ArmonizzaFileScenariEliminaOrfani(ClGlobal.folderTemp)
            clCollezioneUnitàImmobiliari.ArmonizzaFileUnita(ClGlobal.folderTemp)

            Resize_RibbonBar_Servizi()

            CtrHOME_Zone1.CtrLeZone1.Carica_Griglia(False, False)
        Else
            MsgBox(My.Resources.Non_posso_eliminare_l_unica_un, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If


    End Sub

    ''' <summary>
    ''' Same sequence as a new building: lock check, register/cancel panel, then creation of the
    ''' room.
    ''' </summary>
    Private Sub btnLocale_Nuovo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLocale_Nuovo.Click
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub

        CtrHOME_Zone1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
        CtrHOME_Zone1.CtrLeZone1.Nuovo_Locale()

    End Sub

    ''' <summary>
    ''' Only shows the register/cancel panel. The editing itself takes place in the zones control.
    ''' </summary>
    Private Sub btnLocale_Modifica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLocale_Modifica.Click
        CtrHOME_Zone1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()

    End Sub

    Private Sub btnLocale_Elimina_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLocale_Elimina.Click
        On Error Resume Next
        ' Room deletion and duplication are delegated to LOCALE_Elimina and LOCALE_Duplica. Their
        ' errors are skipped by On Error Resume Next.
        LOCALE_Elimina()
    End Sub

    Private Sub btnLocale_Duplica_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLocale_Duplica.Click
        On Error Resume Next
        LOCALE_Duplica()


    End Sub

#End Region

End Class
