' Part of the main chimney-design form: it builds the calculation report, switches editor panels
' when tree nodes are picked, handles start-up and closing, and wires ribbon buttons and keyboard
' shortcuts to the shared IO_Nuovo, IO_Apri and IO_Salva routines. compila_Relazione prints each
' report section to its own file in FolderTemp and merges the files into one TextControl document.
' It saves that document under a free name from dammiNomeRelazione and loads it into the print
' view. Most handlers read the shared project ilProgettoCanna, and the report layout depends only
' on its first generator. Start-up reads the command-line arguments to choose FolderTemp before
' any file is opened, and closing deletes that folder only when it lies under the program's temp
' area.
Imports System.ComponentModel
Imports System.Web.Services.Description
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.CanneFumarie
Imports TERMOLOG.Strumenti
Imports ctrPROGETTOgas
Imports TERMOLOG.Archivi.cl_RedCapRB_fatti
Imports clVERIFICHE
Imports clTabella
Imports System.Math
Imports TERMOLOG.Archivi.cl_RedCapRB_fatti.cl_mappaSVG
Imports TERMOLOG.Archivi.cl_RedCapRB_fatti.Generatore
Imports TERMOLOG.Archivi.cl_RedCapRB_fatti.Componente.cl_dependencies
Imports TERMOLOG.Archivi.cl_RedCapRB_fatti.Componente
Imports TXTextControl

Namespace TERMOLOG.CanneFumarie
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Builds the report from the computed results: each section class writes its own file into
    ''' FolderTemp, its name goes into lista and a matching flag into listaSEZIONE, so both lists
    ''' must stay the same length and in print order. The cover, general data and channel data get
    ''' flag 0 (False) and the results section gets 1 (True); the merge step pairs them by index.
    ''' </summary>
    Private Sub compila_Relazione(ByVal risultati As List(Of cl_calcola_risultati))

        ' With On Error Resume Next a section that fails is skipped and the remaining ones are
        ' still merged, so the report can come out with fewer sections and no message from this
        ' method.
        On Error Resume Next
        ' The bar counts the three steps (cover, data, results) against a maximum of 14.
        Dim pp As New ProgressBar
        pp.Maximum = 14
        pp.Value = 0
        pp.Visible = True
        pp.Refresh()

        Dim lista As New List(Of String)
        Dim listaSEZIONE As New List(Of Boolean)

        'COPERTINA

        Dim c As New copertina_PerStampa(FolderTemp, CtrDatiGenerali1, "")
        ' The cover gets an empty last argument, while the later sections receive the counter ii
        ' as a string.
        c.Stampa()
        lista.Add(c.nomeFileFinale) : listaSEZIONE.Add(0)
        c = Nothing

        pp.Value += 1

        'DATI GENERALI

        Dim ii As Integer = 0

        ' The general-data layout depends only on the first generator's type: the open fireplace,
        ' the generator set and the forced-draft group each get their own kind, and every other
        ' type is printed as CALDAIA_NATURALE.
        Select Case ilProgettoCanna.Generatori.Item(0).Tipo
            Case GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_CAMINETTO_APERTO
                Dim dd As New DatiGenerali_PerStampa(FolderTemp, CtrDatiGenerali1, DatiGenerali_PerStampa.e_tipo.CAMINETTO, ii.ToString)
                dd.Stampa()
                lista.Add(dd.nomeFileFinale) : listaSEZIONE.Add(0)
                dd = Nothing

            Case GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_GRUPPO_ELETTROGENO
                Dim dd As New DatiGenerali_PerStampa(FolderTemp, CtrDatiGenerali1, DatiGenerali_PerStampa.e_tipo.MOTORE, ii.ToString)
                dd.Stampa()
                lista.Add(dd.nomeFileFinale) : listaSEZIONE.Add(0)
                dd = Nothing
            Case GeneratoreCanne.E_TIPO.FORZATO_PRESSOFUSIONE, GeneratoreCanne.E_TIPO.FORZATO_TEMP_MEDIA, GeneratoreCanne.E_TIPO.FORZATO_TEMP_ALTA, GeneratoreCanne.E_TIPO.CONDENSAZIONE, _
                GeneratoreCanne.E_TIPO.FORZATO_GAS, GeneratoreCanne.E_TIPO.FORZATO_LIQUIDO, GeneratoreCanne.E_TIPO.COGENERAZIONE
                Dim dd As New DatiGenerali_PerStampa(FolderTemp, CtrDatiGenerali1, DatiGenerali_PerStampa.e_tipo.CALDAIA_FORZATO, ii.ToString)
                dd.Stampa()
                lista.Add(dd.nomeFileFinale) : listaSEZIONE.Add(0)
                dd = Nothing
            Case Else
                Dim dd As New DatiGenerali_PerStampa(FolderTemp, CtrDatiGenerali1, DatiGenerali_PerStampa.e_tipo.CALDAIA_NATURALE, ii.ToString)
                dd.Stampa()
                lista.Add(dd.nomeFileFinale) : listaSEZIONE.Add(0)
                dd = Nothing
        End Select

        ' ii counts the sections printed so far: "0" for general data, "1" for channel data and
        ' "2" for the results section.
        ii += 1

        ' The last argument tells the channel section whether the project's TipoCamino is
        ' UNIFICATO.
        Dim ddINFO As New DatiCanali_PerStampa(FolderTemp, CtrDatiGenerali1, ii.ToString, (ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.UNIFICATO))
        ddINFO.Stampa()
        lista.Add(ddINFO.nomeFileFinale) : listaSEZIONE.Add(0)
        ddINFO = Nothing

        pp.Value += 1

        ii += 1

        'RISULTATI

        If ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.BARE Then

            'NEL CASO CI SIA UNO SOLO GENERATORE A CAMINO
            Select Case ilProgettoCanna.Generatori.Item(0).Tipo
                ' For BARE the results layout follows the first generator's type and modulation.
                ' For example, a modulating CONDENSAZIONE generator gets
                ' RelazioneCamino4_PerStampa, and a non-modulating one gets RelazioneCaminoPos2.
                Case GeneratoreCanne.E_TIPO.FORZATO_PRESSOFUSIONE, _
                    GeneratoreCanne.E_TIPO.FORZATO_GAS, _
                        GeneratoreCanne.E_TIPO.CONDENSAZIONE _
                            , GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_GRUPPO_ELETTROGENO

                    'MODULATE O NO?

                    If ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante Then

                        Dim c4 As New RelazioneCamino4_PerStampa(FolderTemp, risultati, CtrDatiGenerali1, ii.ToString)
                        c4.Stampa()
                        lista.Add(c4.nomeFileFinale) : listaSEZIONE.Add(1)
                        c4 = Nothing
                    Else
                        Dim c4 As New RelazioneCaminoPos2(FolderTemp, risultati, CtrDatiGenerali1, ii.ToString)
                        c4.Stampa()
                        lista.Add(c4.nomeFileFinale) : listaSEZIONE.Add(1)
                        c4 = Nothing
                    End If

                ' For all remaining types, modulating generators use
                ' RelazioneCaminoNeg4_PerStampa. Among non-modulating ones, the open fireplace has
                ' its own layout and every other type uses RelazioneCaminoNeg2.
                Case Else

                    If ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante Then
                        Dim c4 As New RelazioneCaminoNeg4_PerStampa(FolderTemp, risultati, CtrDatiGenerali1, ii.ToString)
                        c4.Stampa()
                        lista.Add(c4.nomeFileFinale) : listaSEZIONE.Add(1)
                        c4 = Nothing
                    Else
                        If ilProgettoCanna.Generatori.Item(0).Tipo = GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_CAMINETTO_APERTO Then
                            Dim c4 As New RelazioneCamino_PerStampa(FolderTemp, risultati, CtrDatiGenerali1, ii.ToString)
                            c4.Stampa()
                            lista.Add(c4.nomeFileFinale) : listaSEZIONE.Add(1)
                            c4 = Nothing
                        Else
                            Dim c4 As New RelazioneCaminoNeg2(FolderTemp, risultati, CtrDatiGenerali1, ii.ToString)
                            c4.Stampa()
                            lista.Add(c4.nomeFileFinale) : listaSEZIONE.Add(1)
                            c4 = Nothing
                        End If

                    End If
            End Select
        Else

            'NEL CASO CICLICAMENTE PIù GENERATORI A COMIGNOLO

            Select Case ilProgettoCanna.Generatori.Item(0).Tipo
                ' Outside BARE, only FORZATO_TEMP_MEDIA and COGENERAZIONE take the
                ' positive-pressure layouts. A non-modulating one shares RelazioneCaminoPos2 with
                ' the BARE branch.
                Case GeneratoreCanne.E_TIPO.FORZATO_TEMP_MEDIA, _
                    GeneratoreCanne.E_TIPO.COGENERAZIONE

                    'MODULATE O NO?

                    If ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante Then

                        Dim c4 As New RelazioneCamino4coass_PerStampa(FolderTemp, risultati, CtrDatiGenerali1, ii.ToString)
                        c4.Stampa()
                        lista.Add(c4.nomeFileFinale) : listaSEZIONE.Add(1)
                        c4 = Nothing
                    Else
                        Dim c4 As New RelazioneCaminoPos2(FolderTemp, risultati, CtrDatiGenerali1, ii.ToString)
                        c4.Stampa()
                        lista.Add(c4.nomeFileFinale) : listaSEZIONE.Add(1)
                        c4 = Nothing
                    End If

                ' Every other type uses the coaxial negative-pressure layouts: Neg4Coass when
                ' modulating, Neg2Coass otherwise.
                Case Else

                    If ilProgettoCanna.Generatori.Item(0).Modulazione = GeneratoreCanne.E_MODULAZIONE.Modulante Then
                        Dim c4 As New RelazioneCaminoNeg4Coass_PerStampa(FolderTemp, risultati, CtrDatiGenerali1, ii.ToString)
                        c4.Stampa()
                        lista.Add(c4.nomeFileFinale) : listaSEZIONE.Add(1)
                        c4 = Nothing
                    Else
                        Dim c4 As New RelazioneCaminoNeg2Coass(FolderTemp, risultati, CtrDatiGenerali1, ii.ToString)
                        c4.Stampa()
                        lista.Add(c4.nomeFileFinale) : listaSEZIONE.Add(1)
                        c4 = Nothing
                    End If
            End Select



        End If
        pp.Value += 1

        pp.Visible = False
        ' The merged document is built in an off-screen TextControl; CreateControl creates its
        ' window handle, so documents can be loaded into it without showing it.
        Dim txt As New TXTextControl.TextControl
        txt.CreateControl()
        ' Pairs each file name in lista with its flag in listaSEZIONE by position.
        StampaGenerica.CaricaListaDocsNelTxt_conSEZIONI(txt, lista, listaSEZIONE)

        lista = Nothing
        listaSEZIONE = Nothing


        ' dammiNomeRelazione returns a rooted path, and Path.Combine returns a rooted second
        ' argument unchanged, so the file lands where dammiNomeRelazione placed it.
        Dim queste2 As String = System.IO.Path.Combine(FolderTemp, dammiNomeRelazione("Relazione di calcolo_{0}.doc"))

        StampaGenerica.SalvaDOC(txt, queste2)


        ' The temporary control is disposed once saved; the print view then loads the document
        ' again from the saved file instead of sharing this control.
        txt.Dispose()

        StampaGenerica.CaricaFile(CtrStampa1.textControl1, queste2, False)

        CtrStampa1.New_Load()


    End Sub

    ''' <summary>
    ''' Returns the first numbered file name not yet present in pFolderTemp; nomeFileBase must
    ''' contain {0}, which receives 1, 2, 3 and so on. For example, if Relazione di calcolo_1.doc
    ''' and _2.doc already exist, the loop checks 1 and 2, stops at 3 and returns the path to
    ''' Relazione di calcolo_3.doc. An existing report is never overwritten.
    ''' </summary>
    Private Function dammiNomeRelazione(nomeFileBase As String) As String

        Dim numero As Integer = 0
        Dim esiste As Boolean = True
        Do While esiste
            numero += 1
            esiste = IO.File.Exists(IO.Path.Combine(pFolderTemp, (String.Format(nomeFileBase, numero.ToString))))
        Loop
        Return IO.Path.Combine(pFolderTemp, (String.Format(nomeFileBase, numero.ToString)))
    End Function

#Region " *** ALBERO *** "

    ''' <summary>
    ''' Rejects the tree selection when ModificaPendente returns False, so the panel already shown
    ''' stays open.
    ''' </summary>
    Private Sub CtrAlbero1_BeforeSelection(ByVal cosa As ctrAlbero.E_LIVELLO, ByVal guid As String) Handles CtrAlbero1.BeforeSelection

        If ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.UNIFICATO Then

        End If

        If Not ModificaPendente() Then
            CtrAlbero1.RifiutaSelezione()
        Else

        End If


    End Sub

    ''' <summary>
    ''' The program-key check runs whenever the tree asks to duplicate or delete an element.
    ''' </summary>
    Private Sub CtrAlbero1_Duplica() Handles CtrAlbero1.Duplica

        Generale_controllaChiaveNelProgramma()

        If Me.RibbonControl1.SelectedRibbonTabItem Is TABDatiGenerali Then

        End If


    End Sub

    Private Sub CtrAlbero1_Elimina() Handles CtrAlbero1.Elimina

        Generale_controllaChiaveNelProgramma()

        If Me.RibbonControl1.SelectedRibbonTabItem Is TABDatiGenerali Then

        End If

    End Sub

    ''' <summary>
    ''' Shows the editor for the picked tree node. All panels are hidden first, then one control is
    ''' given the element found by guid, loaded and shown. Layout is suspended while this happens,
    ''' and the autosave call runs at the end.
    ''' </summary>
    Private Sub CtrAlbero1_NodeSelected(ByVal cosa As ctrAlbero.E_LIVELLO, ByVal guid As String) Handles CtrAlbero1.NodeSelected

        ' Errors are skipped statement by statement, so ResumeLayout and the autosave call at the
        ' end still run if loading a panel fails.
        On Error Resume Next

        SplitContainerMain.SuspendLayout()

        form_SpegniTuttiIPannelli(Nothing)

        Select Case cosa
            Case ctrAlbero.E_LIVELLO.PROGETTO, ctrAlbero.E_LIVELLO.DATIGENERALI
                CtrDatiGenerali1.New_Load()
                Me.PanelDatiGenerali.Visible = True

            Case ctrAlbero.E_LIVELLO.ARIA
                CtrDatiAmbiente1.New_Load()
                Me.PanelAria.Visible = True

            Case ctrAlbero.E_LIVELLO.GENERATORE

                Dim nodo As Archivi.CanneFumarie.GeneratoreCanne = CType(ilProgettoCanna.GetElementoByGUID(guid), Archivi.CanneFumarie.GeneratoreCanne)

                ' Both generator editors are hidden first so that only the chosen one is visible:
                ' the open fireplace uses CtrGeneratoreCamino1 and every other type uses
                ' CtrGeneratoreSingolo1.
                Me.CtrGeneratoreCamino1.Visible = False
                Me.CtrGeneratoreSingolo1.Visible = False

                Select Case nodo.Tipo
                    Case GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_CAMINETTO_APERTO
                        Me.CtrGeneratoreCamino1.Generatore = nodo
                        ' Depressione is True only when the project's calculation type is
                        ' DEPRESSIONE; the same rule is applied to whichever generator editor is
                        ' used.
                        Me.CtrGeneratoreCamino1.Depressione = ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.DEPRESSIONE
                        Me.CtrGeneratoreCamino1.New_Load()
                        Me.CtrGeneratoreCamino1.Visible = True
                    Case GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_GRUPPO_ELETTROGENO
                        Me.CtrGeneratoreSingolo1.Generatore = nodo
                        Me.CtrGeneratoreSingolo1.Depressione = ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.DEPRESSIONE
                        Me.CtrGeneratoreSingolo1.New_Load()
                        Me.CtrGeneratoreSingolo1.Visible = True
                    Case Else
                        Me.CtrGeneratoreSingolo1.Generatore = nodo
                        Me.CtrGeneratoreSingolo1.Depressione = ilProgettoCanna.TipoDiCalcolo = ProgettoCannaFumaria.E_TIPO_CALCOLO.DEPRESSIONE
                        Me.CtrGeneratoreSingolo1.New_Load()
                        Me.CtrGeneratoreSingolo1.Visible = True
                End Select

                Me.PanelGeneratori.Visible = True

            Case ctrAlbero.E_LIVELLO.CANALE_FUMO, ctrAlbero.E_LIVELLO.CANALE_ARIA

                Dim nodo = ilProgettoCanna.GetElementoByGUID(guid)

                Me.CtrCanaleFumo1.Canale = CType(nodo, Archivi.CanneFumarie.Canale)
                Me.CtrCanaleFumo1.New_Load()
                Me.PanelCanaleFumo.Visible = True

            Case ctrAlbero.E_LIVELLO.CAMINO_FUMO, ctrAlbero.E_LIVELLO.CAMINO_ARIA

                Dim nodo = ilProgettoCanna.GetElementoByGUID(guid)

                Me.CtrCamino1.Camino = CType(nodo, Archivi.CanneFumarie.Camino)
                Me.CtrCamino1.New_Load()
                Me.PanelCamino.Visible = True


            Case ctrAlbero.E_LIVELLO.COMIGNOLO

                Dim nodo = ilProgettoCanna.GetElementoByGUID(guid)

                Me.CtrComignolo1.Comignolo = CType(nodo, Archivi.CanneFumarie.Camino)
                ' The comignolo editor receives the smoke chimney of the last generator in the
                ' list, whichever node was picked.
                Me.CtrComignolo1.Camino = CType(ilProgettoCanna.Generatori.Item(ilProgettoCanna.Generatori.Count - 1), Archivi.CanneFumarie.GeneratoreCanne).CaminoFumo
                Me.CtrComignolo1.New_Load()
                Me.PanelComignolo.Visible = True

        End Select

        SplitContainerMain.ResumeLayout()
        AutoSave_AttivaDopoCaricamentoONuovo()


    End Sub

#End Region


#Region " *** EVENTI MAIN *** "

    ''' <summary>
    ''' IO_Chiudi runs first, and if it returns False the close is cancelled and nothing else
    ''' happens. Otherwise the session temp folder is removed, and a trial that is not in demo mode
    ''' shows the trial-closing login form.
    ''' </summary>
    Private Sub frmMAIN_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        On Error Resume Next

        If Not IO_Chiudi() Then e.Cancel = True : Exit Sub

        ' FolderTemp is deleted with all its content only when it is non-empty, starts (ignoring
        ' case) with Folder_Temp2 combined with "temp_", and exists. A folder given on the command
        ' line outside that area is left in place.
        If FolderTemp.ToLower <> "" Then
            If FolderTemp.ToLower.StartsWith(IO.Path.Combine(Programma.Folder_Temp2.ToLower, "temp_")) Then
                If System.IO.Directory.Exists(FolderTemp.ToLower) Then
                    If FolderTemp.ToLower.StartsWith(Programma.Folder_Temp2.ToLower) Then
                        System.IO.Directory.Delete(FolderTemp, True)
                    End If
                End If
            End If
        End If

        If Programma.IsProva Then
            If Not Programma.VersioneDEMO Then
                ' Clears any error left by the skipped statements above before the trial dialog
                ' runs.
                Err.Clear()

                Dim frm As New WebServiceRalvaLin.frmLogin

                frm.SettaProgramma(WebServiceRalvaLin.frmLogin._QualeProgramma.CANNE_FUMARIE)

                frm.Owner = Me
                frm.ChiudiProva(Abilitazione.CodiceClienteStrongAncheInTrial)

                If frm.RichiestaOfferta Then
                    Programma.OffertaTRIAL()
                End If

                frm.Dispose()

            End If
        End If

        ' Cancel is reset to False at the end, so a close that got past IO_Chiudi always proceeds.
        e.Cancel = False

    End Sub

    Private Sub frmMAIN_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Detaches the recent-files open handler once the form has closed.
        RemoveHandler ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile
    End Sub


    ''' <summary>
    ''' Keyboard shortcuts: Ctrl+L shares, Ctrl+N creates a new project, F5 opens the general-data
    ''' tab, and F12 with modifiers opens or saves.
    ''' </summary>
    Private Sub frmMAIN_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        On Error Resume Next

        Select Case e.KeyCode

            Case Keys.Escape


            Case Keys.F


                If e.Control Then

                End If

            Case Keys.L

                If e.Control Then

                    Me.btnSuperTab_Condividi.RaiseClick()

                End If

            Case Keys.E

                ' The unlock prompt opens only for Ctrl+Alt+E in a trial running as demo, and only
                ' while fewer than three wrong codes have been entered. The input is compared with
                ' a value derived from the current date: a match clears VersioneDEMO and sets
                ' pProvaSb, a mismatch adds one to pnumProve.
                If e.Control And e.Alt And Programma.IsProva() And (pnumProve < 3) And Programma.VersioneDEMO Then

                    Dim codice As String = ""

                    codice = InputBox("Digita il codice di sblocco temporaneo", "Codice", "")

                    ' An empty or cancelled input ends the handler without counting an attempt.
                    If codice = "" Then Exit Sub


                    Dim codiceREALE As String = ""

                    codiceREALE = CLng(Now.Date.Day.ToString() & Now.Date.Month.ToString() & Now.Date.Year.ToString()) * 2

                    Programma.VersioneDEMO = (codice <> codiceREALE)
                    pProvaSb = CBool(codice = codiceREALE)

                    If Programma.VersioneDEMO Then
                        MsgBox("Codice sbagliato", MsgBoxStyle.Information, cTxtAttenzione)
                        pnumProve += 1
                    End If

                End If

            Case Keys.N

                If e.Control Then

                    IO_Nuovo(False)

                End If

            Case Keys.F5

                TABDatiGenerali.RaiseClick(eEventSource.Mouse)

            Case Keys.F12

                ' The three F12 tests exclude each other by their modifiers: Ctrl alone opens,
                ' Ctrl+Shift saves under a new name, and Shift alone saves. Holding Alt disables
                ' all three.
                If e.Control And Not (e.Shift Or e.Alt) Then
                    Me.btnSuperTab_Apri.RaiseClick(eEventSource.Code)
                End If

                If e.Control And e.Shift And Not e.Alt Then
                    Me.btnSupertab_SalvaConNome.RaiseClick(eEventSource.Code)
                End If

                If e.Shift And Not (e.Control Or e.Alt) Then
                    Me.btnSuperTab_Salva.RaiseClick(eEventSource.Code)
                End If


            Case Keys.Delete


                If Me.RibbonControl1.SelectedRibbonTabItem Is TABDatiGenerali Then

                End If

            Case Keys.C


            Case Keys.V


            Case Keys.X


            Case Keys.Enter


            Case Keys.Insert

            Case Else


        End Select


    End Sub


    ''' <summary>
    ''' Runs when the form is first shown. It refreshes the recent-files panes, picks FolderTemp and
    ''' opens or creates a project from the command line. It then sets demo mode, the status text
    ''' and the caption, selects the general-data node, and starts the statistics and ticket checks.
    ''' </summary>
    Private Sub frmMAIN_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        On Error Resume Next

        Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".cafx")
        Me.BringToFront()

        ' Argument 0 is either a file path or the literal *.cafx, which means a new project.
        If My.Application.CommandLineArgs.Count > 0 Then

            Dim soloComando As String
            Dim versione As String

            If My.Application.CommandLineArgs.Count > 2 Then versione = My.Application.CommandLineArgs.Item(2)


            soloComando = My.Application.CommandLineArgs.Item(0)
            ' With a single argument, a fresh temp folder comes from Programma.GetTempFolder. With
            ' more arguments, argument 1 is the temp folder and argument 2 the version text.
            If My.Application.CommandLineArgs.Count = 1 Then

                'qui siginifica che non è aperto come un editor titlo
                FolderTemp = Programma.GetTempFolder

                If Programma.IsProva AndAlso (Programma.ProvaScaduta Or Programma.ProvaEDemo) Then
                    versione = " demo"
                Else
                    versione = " ok"
                End If

            Else
                versione = My.Application.CommandLineArgs.Item(2)
                FolderTemp = My.Application.CommandLineArgs.Item(1)
            End If

            ' Demo mode is reset here; for non-trial installations it is set again below from
            ' AbilitazioneCache.
            pVersioneDEMO = False

            ' The folder must exist before a project is created or opened in it.
            If Not IO.Directory.Exists(FolderTemp) Then
                IO.Directory.CreateDirectory(FolderTemp)
            End If


            If soloComando.ToLower = "*.cafx".ToLower Then
                IO_Nuovo(False)

            Else
                If IO.File.Exists(soloComando) Then
                    IO_Apri(soloComando)
                Else
                    'errore comando non riconosciuto
                End If
            End If

            Application.DoEvents()
            Me.BringToFront()

        Else

            ' Without arguments only this message is shown, and the rest of start-up still runs
            ' with the current FolderTemp.
            MsgBox("Il programma non è stato avviato correttamente", MsgBoxStyle.Information, cTxtAttenzione)
        End If


        Interfaccia_CreaHelpSelfService()


        If Not Programma.IsProva Then

            ' A licensed installation runs in demo mode unless the cache enables the chimney
            ' module.
            pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoCamini(True)
            Programma.VersioneDEMO = pVersioneDEMO

        End If

        ToolStripStatusLabel1.Text = Programma.VersioneStatusBar("")
        Modo_AggiornaCaption()
        Mostra()
        CtrAlbero1.SelezioneElemento(ilProgettoCanna.DatiGenerali.GUID)

        Statistica.generaStatisticheAsync(Statistica.E_STATISTICA.Programma_Canne, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString)

        Programma.ControllaTicket()

        IO_AutoSave_Disattiva()

        If Not Programma.IsProva Then
            If Programma.VersioneDEMO Then
                Programma.MessaggioModuloDEMO(Abilitazione.E_BUNDLE.CICLOTERMICO, Me, "")
            End If
        End If

    End Sub

#End Region


    Private Sub linkFolderProgetti_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderProgetti.Click

        On Error Resume Next

        ' Clicking with Ctrl held opens the session temp folder instead of the projects folder. A
        ' missing projects folder is first passed to SetFolder_Progetti, then opened.
        If Control.ModifierKeys = Keys.Control Then
            Process.Start(FolderTemp)
        Else

            If Not IO.Directory.Exists(Programma.Folder_Progetti) Then
                Programma.SetFolder_Progetti(Programma.Folder_Progetti)
            End If
            Process.Start(Programma.Folder_Progetti)
        End If

    End Sub

    Private Sub linkFolderProgramma_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderProgramma.Click
        Process.Start(My.Application.Info.DirectoryPath)
    End Sub

    Private Sub linkFolderTutorials_Click(sender As System.Object, e As System.EventArgs) Handles linkFolderTutorials.Click
        Process.Start(Programma.Folder_Tutorials())
    End Sub

    Private Sub linkFAQ_Click(sender As System.Object, e As System.EventArgs) Handles linkFAQ.Click
        faqNews.MostraFAQNEWS(False)
    End Sub

    ''' <summary>
    ''' Collapses the application menu before creating the new project.
    ''' </summary>
    Private Sub btnSuperTab_Nuovo_Click(sender As Object, e As System.EventArgs) Handles btnSuperTab_Nuovo.Click
        ApplicationButton1.Expanded = False
        IO_Nuovo(False)
    End Sub

    Private Sub btnSuperTab_Apri_Click(sender As Object, e As System.EventArgs) Handles btnSuperTab_Apri.Click
        IO_Apri("")
    End Sub

    Private Sub btnSuperTab_Esci_Click(sender As Object, e As System.EventArgs) Handles btnSuperTab_Esci.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' The options dialog is modal and is disposed as soon as it closes; the print tab's options
    ''' button does the same.
    ''' </summary>
    Private Sub btnSuperTab_Opzioni_Click(sender As System.Object, e As System.EventArgs) Handles btnSuperTab_Opzioni.Click


        On Error Resume Next

        Dim frmOpzioni As New frmOpzioni
        frmOpzioni.ShowDialog()
        frmOpzioni.Dispose()

    End Sub

    Private Sub btnSuperTab_Salva_Click(sender As Object, e As System.EventArgs) Handles btnSuperTab_Salva.Click
        IO_Salva(False)
    End Sub

    Private Sub btnSupertab_SalvaConNome_Click(sender As Object, e As System.EventArgs) Handles btnSupertab_SalvaConNome.Click
        IO_Salva(True)
    End Sub

    Private Sub btnSupertab_Stampa_Click(sender As Object, e As System.EventArgs) Handles btnSuperTab_Stampa.Click
        MsgBox("TODO")
    End Sub

    ''' <summary>
    ''' Saves first, so the attached file is the current one. The mail is prepared only if
    ''' nomeFileReteGas names an existing file; otherwise the user is asked to save first.
    ''' </summary>
    Private Sub btnSuperTab_Condividi_Click(sender As Object, e As System.EventArgs) Handles btnSuperTab_Condividi.Click

        IO_Salva(False)

        If System.IO.File.Exists(Archivi.Globale.nomeFileReteGas) Then
            Me.Cursor = Cursors.WaitCursor
            Dim m As New Strumenti.SendFileTo.MAPI
            m.AddAttachment(Archivi.Globale.nomeFileReteGas)
            m.SendMailPopup("Condivisione di " & System.IO.Path.GetFileName(Archivi.Globale.nomeFileReteGas), "")

            ' The wait cursor stays on until the mail popup call returns.
            Me.Cursor = Cursors.Default

        Else
            MsgBox("Devi prima salvare il lavoro corrente", MsgBoxStyle.Information, cTxtAttenzione)
        End If
    End Sub

    Private Sub btnTop_Apri_Click(sender As Object, e As System.EventArgs) Handles btnTop_Apri.Click
        IO_Apri("")
    End Sub

    Private Sub btnTop_New_Click(sender As Object, e As System.EventArgs) Handles btnTop_New.Click
        IO_Nuovo(False)
    End Sub

    Private Sub btnTop_Salva_Click(sender As Object, e As System.EventArgs) Handles btnTop_Salva.Click
        IO_Salva(False)
    End Sub

    Private Sub btnRecenti_ApriCartellaProgetti_Click(sender As Object, e As System.EventArgs) Handles btnRecenti_Apri.Click
        Strumenti.UltimiFilesVarie.ApriCartella()
    End Sub

    Private Sub btnRecenti_CambiaCartellaProgetti_Click(sender As Object, e As System.EventArgs) Handles btnRecenti_Cartella.Click

        Strumenti.UltimiFilesVarie.SelezionaCartella()

        Me.btnRecenti_Cartella.Tooltip = Programma.Folder_Progetti

    End Sub

    Private Sub btnRecenti_EliminaUltimi_Click(sender As Object, e As System.EventArgs) Handles btnRecenti_Elimina.Click
        UltimiFiles_Elimina()
    End Sub

    ''' <summary>
    ''' Refreshes the recent-files panes only when the deletion reports success.
    ''' </summary>
    Private Function UltimiFiles_Elimina() As Boolean

        If Strumenti.UltimiFilesVarie.UltimiFiles_Elimina Then
            Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".cafx")
        End If


    End Function

    Private Sub btnRecenti_AggiornaUltimi_Click(sender As Object, e As System.EventArgs) Handles btnRecenti_Aggiorna.Click
        Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".cafx")
    End Sub

    ''' <summary>
    ''' Exports the print view to a Word file. The filter offers .docx or .doc depending on
    ''' StampaConEstensioneDOCX, while the default name takes its extension from
    ''' GestoreTxtControl.puntoESTENSIONE_DOC. Cancelling the dialog writes nothing.
    ''' </summary>
    Private Sub btnStampa_Salva_Click(sender As Object, e As System.EventArgs) Handles btnStampa_Salva.Click
        On Error Resume Next

        Dim nomefile As String = ""
        Dim ff As New SaveFileDialog()
        ff.FileName = "Esporta" & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC
        ff.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        Dim eestensione As String = ""

        If Strumenti.Programma.StampaConEstensioneDOCX Then
            eestensione = "Documento compatibile con Word (*.docx)|*.docx"
        Else
            eestensione = "Documento compatibile con Word 97-2003 (*.doc)|*.doc"
        End If

        ff.Filter = eestensione
        If ff.ShowDialog() = Windows.Forms.DialogResult.OK Then
            nomefile = ff.FileName


            StampaGenerica.SalvaDOC(CtrStampa1.textControl1, nomefile)

        End If

    End Sub

    Private Sub btnStampa_Stampa_Click(sender As Object, e As System.EventArgs) Handles btnStampa_Stampa.Click
        On Error Resume Next

        CtrStampa1.textControl1.Print("Stampa TERMOLOG")
    End Sub

    Private Sub btnStampa_Opzioni_Click(sender As Object, e As System.EventArgs) Handles btnStampa_Opzioni.Click

        On Error Resume Next

        Dim frmOpzioni As New frmOpzioni
        frmOpzioni.ShowDialog()
        frmOpzioni.Dispose()

    End Sub


End Class
End Namespace
