' Creates, opens, saves, closes and exports PDC SMART projects from the main form, and builds the
' form's status bar, input panel and tab tooltips at start-up. An open project lives unpacked in
' folderTemp as three XML files (general project, building, heat-pump data) plus the report
' database and subfolders. Saving writes those files and zips the folder into the .PdcX path held
' in TERMOLOG.Archivi.Globale.nomeFilePDCSmart; opening unzips it back and reads the same files in
' the same order. IO_Chiudi runs before a new or opened project, because it offers to save and
' then empties folderTemp. All methods except the constructor run under On Error Resume Next, so a
' failing statement is skipped rather than ending the sequence.
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Archivi
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.RibbonControl
Imports TERMOLOG.Strumenti.AbilitazioneCache
Imports TERMOLOG.Archivi.ClGlobal
Imports RensaTra
Imports System.Drawing.Drawing2D
Imports Newtonsoft.Json.Linq
Imports System.Xml
Imports System.Runtime.Serialization.Formatters.Binary
Imports System
Imports TERMOLOG_WS

Imports PDC.TipoGrandezzaDefinita

Partial Public Class frmMAIN
    Inherits LogicalForm

#Region "Proprietà dei controlli sugli eventi"

    ''' <summary>
    ''' Declared WithEvents so that handlers written with Handles clauses on these controls are
    ''' attached when a control is assigned.
    ''' </summary>
    Private WithEvents ctrInputTerminali As ctrWizardImpianti_Terminali
    Private WithEvents ctrOutputCalcolo As ctrCalcolo


    ''' <summary>
    ''' Created and placed in PanelBottom by initForm, not by the designer.
    ''' </summary>
    Private WithEvents ctrStatusBar As StatusBarAdv
    Private WithEvents ctrAiuto1 As ctrAiuto
    ''' <summary>
    ''' Built in initForm; carries the rich tooltip shown on the data tab.
    ''' </summary>
    Private WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because initForm uses designer-created controls such as
    ''' PanelBottom, PanelInputInterno2 and the tab buttons.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub
#Region "Inizializzazione della form"

    ''' <summary>
    ''' Returns the user interface to its starting state: panels are destroyed, the stepper is reset
    ''' and the main data panel becomes the current panel (ctrOggetto) with panel index 0.
    ''' </summary>
    Private Sub Resetta()
        On Error Resume Next

        DistruggiTutto()
        Me.CtrStepper1.Reset()
        Me.ctrInputDatiPrincipali.BringToFront()
        Me.ctrInputDatiPrincipali.Visible = True
        ctrOggetto = ctrInputDatiPrincipali
        pLastPannello = 0
        Me.btnTabDati_Click(btnTabDati, EventArgs.Empty)
        ' Lets pending paint and layout messages run so the reset is shown before the caller
        ' continues loading.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Builds the parts of the form not made by the designer: the bottom status bar, the main data
    ''' input panel and the toolbar and tab tooltips.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        ImpostaColori2(Nothing)
        SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        SuperTooltip1.DefaultFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"

        ctrStatusBar = New Syncfusion.Windows.Forms.Tools.StatusBarAdv
        ctrStatusBar.CreateControl()

        ctrStatusBar.Dock = DockStyle.Bottom
        Dim pannellino As New Syncfusion.Windows.Forms.Tools.StatusBarAdvPanel
        pannellino.Border3DStyle = Border3DStyle.Flat
        pannellino.BorderStyle = BorderStyle.None
        pannellino.Text = "PDC SMART: progetta la pompa di calore"
        pannellino.ForeColor = Color.White
        pannellino.Dock = DockStyle.Fill
        pannellino.Font = fontNuovo
        ctrStatusBar.Controls.Add(pannellino)
        ctrStatusBar.BackColor = Color.FromArgb(57, 57, 57)
        ctrStatusBar.BorderColor = Color.FromArgb(57, 57, 57)
        ctrStatusBar.Height = 30
        ctrStatusBar.Border3DStyle = Border3DStyle.Flat
        ctrStatusBar.BorderStyle = BorderStyle.None

        PanelBottom.Controls.Add(ctrStatusBar)
        ' Sending the docked status bar to the back of the z-order makes it the first control
        ' docked, so it takes the bottom edge before other docked siblings.
        ctrStatusBar.SendToBack()
        ctrStatusBar.Visible = True

        ' The data input panel is created and made current before the data tab is selected later
        ' in this method.
        ctrInputDatiPrincipali = New ctrDatiGenerali
        ctrInputDatiPrincipali.Dock = DockStyle.Fill
        ctrInputDatiPrincipali.AutoSize = True
        PanelInputInterno2.Controls.Add(ctrInputDatiPrincipali)
        ctrInputDatiPrincipali.BringToFront()
        ctrOggetto = ctrInputDatiPrincipali

        'pulsanti TOOLBAR

        'apri
        Tooltip_CreaSuper(Me.btnToolbarApri, "APRI", "Carica un progetto di PDC SMART esistente", Nothing)

        'nuovo
        Tooltip_CreaSuper(Me.btnToolbarNuovo, "NUOVO", "Inizia un nuovo progetto di PDC SMART", Nothing)

        'salva
        Tooltip_CreaSuper(Me.btnToolbarSave, "SALVA", "Salva il progetto di PDC SMART corrente", Nothing)



        'relazione
        Tooltip_CreaSuper(Me.btnToolbarDocFoto, "RELAZIONE", "Crea la relazione del progetto di PDC SMART", Nothing)

        'FILE
        Tooltip_CreaSuper(Me.btnToolbar_File, "FILE", "Comandi per i file", Nothing)

        '========TABS VARIE SUL TOP

        Me.pnlTabFile.BackColor = Color.FromArgb(101, 189, 23)
        ' All tab panels share the same green background.
        Me.pnlTabDati.BackColor = Color.FromArgb(101, 189, 23)
        Me.pnlTabStrutture.BackColor = Color.FromArgb(101, 189, 23)
        Me.pnlTabInvolucro.BackColor = Color.FromArgb(101, 189, 23)
        Me.pnlTabPDC.BackColor = Color.FromArgb(101, 189, 23)
        Me.pnlTabProfili.BackColor = Color.FromArgb(101, 189, 23)
        Me.pnlTabTerminali.BackColor = Color.FromArgb(101, 189, 23)
        Me.pnlTabCalcolo.BackColor = Color.FromArgb(101, 189, 23)
        Me.pnlTabStampa.BackColor = Color.FromArgb(101, 189, 23)

        Me.btnTabAiuto.BackColor = Color.FromArgb(101, 189, 23)


        btnTabDati_Click(btnTabDati, EventArgs.Empty)

        btnTabAiuto.Image = My.Resources.Resources.help_16
        btnTabAiuto.ImagePosition = eImagePosition.Right

        ' This overload returns the tooltip info, which is then bound to the button on
        ' SuperTooltip1 explicitly.
        Dim infoTabDati As SuperTooltipInfo = Tooltip_CreaSuper(SuperTooltip1, btnTabDati, "DATI GENERALI", "Imposta i dati generali del tuo progetto", Nothing)
        SuperTooltip1.SetSuperTooltip(btnTabDati, infoTabDati)

    End Sub
#End Region
#Region "Gestione dei file"

    'questa funzione serve a tener traccia dei progetti aperti di recente
    Private Sub IO_PushFile(aggiorna As Boolean)
        ' Adds the current project file to the recent-files archive; with aggiorna True the entry
        ' is filled from the project in memory and stamped with the current time, otherwise the
        ' entry reads its data back from the file itself, as after opening.
        On Error Resume Next

        Dim elem As New TERMOLOG.Strumenti.Archivi.FileRecenti

        elem.FilePath = TERMOLOG.Archivi.Globale.nomeFilePDCSmart
        If aggiorna Then
            elem.DataModifica = Now
            elem.Indirizzo = FileRecenti.GetIndirizzoFormattato(ilProgetto.Comune, String.Empty, ilProgetto.Indirizzo, ilProgetto.civico)
            elem.Tipo = FileRecenti.TIPO_FILE.PdcSmart
        Else
            elem.RecuperaInfoDaFile()
        End If
        ArchivioFileRecenti.Pushfile(elem, "")
    End Sub

    ''' <summary>
    ''' Starts an empty project; skipChiudi is True only when the caller has already run IO_Chiudi,
    ''' as IO_Apri does after finding a damaged file. Returns False if the user cancels closing the
    ''' current project.
    ''' </summary>
    Private Function IO_Nuovo(Optional skipChiudi As Boolean = False) As Boolean
        On Error Resume Next

        If Not skipChiudi Then
            If Not IO_Chiudi() Then Return False
        End If

        Resetta()
        prog = New clProgetto(folderTemp, True)
        prog.NomeProgetto = "Nuovo progetto di PDC SMART"
        ' An empty file name makes the next IO_Salva ask for a name.
        TERMOLOG.Archivi.Globale.nomeFilePDCSmart = ""
        edificio = New TERMOLOG.Archivi.Edificio.Edificio
        ilProgetto = New PDC.ProgettoPDC.clPDC
        ilProgetto.Comune = prog.Comune
        ' The municipality is copied from the general project so both objects agree, and Calcolato
        ' False marks that no results exist yet.
        ilProgetto.Calcolato = False

        ctrInputDatiPrincipali.New_Load()

        btnTabDati_Click(btnTabDati, EventArgs.Empty)
        ' When a panel other than the first was last shown, the data panel is brought forward and
        ' Pannello_Cambia updates the view to panel 0.
        If pLastPannello > 0 Then
            ctrInputDatiPrincipali.BringToFront()
            pLastPannello = 0
            Pannello_Cambia()
        End If

        edificio.RighelliON = False
        edificio.GridSHOW = False

        Modo = E_MODO.E_PROGETTO_APERTO
        Modo_AggiornaCaption()

        ' The project subfolders are recreated because IO_Chiudi may have deleted them while
        ' emptying folderTemp.
        ClGlobal.IO_CreaSubDirectories(folderTemp)

        CreaRelazioneDiBase()

        pMaiCalcolato = True
        Me.pLastPulsante = btnTabDati
        Return True
    End Function

    Private Sub CreaRelazioneDiBase(Optional soloDocs2 As Boolean = False)
        On Error Resume Next

        Dim o As ProgettoPDC.clPDC = ilProgetto
        o = Nothing

        ' The new project's report database: the shipped empty one, updated, in the temporary folder (File_DB), where
        ' the structures wizard, the municipality and the calculation read and write the project's elements.
        IO.File.Copy(Programma.Nome_dbRelazioneVuota, IO.Path.Combine(folderTemp, "relazione.rel"), True)
        AggiornaDB.AggiornaRelazioneSDF(Programma.Nome_dbRelazioneCorrente(folderTemp), False)
    End Sub

    'questa funzione chiude il progetto corrente passando in rivista quanto possibile
    Private Function IO_Chiudi(Optional ByRef sceltoNo As Boolean = False, Optional ByRef skipDomanda As Boolean = False) As Boolean

        ' Returns True when the caller may go on replacing the project, False when the user
        ' cancelled or saving failed. sceltoNo reports that the user declined to save.
        On Error Resume Next

        sceltoNo = False
        ' With no project open there is nothing to save or clear.
        If Modo <> E_MODO.E_PROGETTO_APERTO Then Return True
        ' skipDomanda discards the project without asking and without saving.
        If skipDomanda Then
            IO_SvuotaTemp()
            Return True
        End If

        Dim nomeFile As String
        If TERMOLOG.Archivi.Globale.nomeFilePDCSmart <> "" Then
            nomeFile = System.IO.Path.GetFileName(TERMOLOG.Archivi.Globale.nomeFilePDCSmart)
        Else
            nomeFile = prog.NomeProgetto
        End If
        Select Case MsgBox("Vuoi salvare il progetto corrente: [" & nomeFile & "]?", MsgBoxStyle.Information + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel, "TERMOLOG")

            Case MsgBoxResult.Yes                       '[SI]
                'se il file è di default ne cambio il nome
                If IO_IlNomeDiDefault() Then
                    If Not IO_CambiaNomeProgetto() Then Return False
                End If

                ' Temporary files are deleted only after a successful save, so a failed save
                ' leaves the unpacked project in place.
                If IO_Salva(False) Then
                    IO_SvuotaTemp()
                    Return True
                Else
                    Return False
                End If

            Case MsgBoxResult.No                        '[NO]
                sceltoNo = True
                IO_SvuotaTemp()
                Return True

            Case Else                                   '[ANNULLA]
                Return False

        End Select
    End Function

    ''' <summary>
    ''' Deletes the files directly in folderTemp, then the known subfolders and scenario_1 to
    ''' scenario_20 with their contents; other subfolders are not touched.
    ''' </summary>
    Private Sub IO_SvuotaTemp()
        On Error Resume Next

        Dim path() As String = CType(System.IO.Directory.GetFiles(folderTemp).Clone(), String())
        For Each f In path
            If IO.File.Exists(f) Then IO.File.Delete(f)
        Next

        Dim dirs As New List(Of String)
        dirs.AddRange(New String() {"documentazionefotografica", "allegati", "immagini", "archivi"})
        For k = 1 To 20
            dirs.Add("scenario_" & k.ToString)
        Next
        For Each d In dirs
            Dim path2 = System.IO.Path.Combine(folderTemp, d)
            If IO.Directory.Exists(path2) Then
                path = CType(System.IO.Directory.GetFiles(path2).Clone(), String())
                For Each f In path
                    Application.DoEvents()
                    If IO.File.Exists(f) Then IO.File.Delete(f)
                Next
                IO.Directory.Delete(path2, True)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Recognises names made by IO_GetNextName. Example: "PDCSmart 12.PdcX" has length 16, l is 9,
    ''' so Substring(9, 16 - 14) gives "12", which is numeric, and the result is True.
    ''' </summary>
    Private Function IO_IlNomeDiDefault() As Boolean
        On Error Resume Next

        Dim nome As String = System.IO.Path.GetFileName(TERMOLOG.Archivi.Globale.nomeFilePDCSmart)
        If Not nome.StartsWith("PDCSmart ") Then
            Return False
        End If
        Dim l As Integer = "PDCSmart ".Length
        ' The 5 subtracted is the length of the ".PdcX" extension. A name too short for this makes
        ' Substring fail; the error is skipped and the function ends with its default False.
        Return nome.Substring(0, l) = "PDCSmart " And IsNumeric(nome.Substring(l, nome.Length - (l + 5)))

    End Function
    ''' <summary>
    ''' Asks for a new file name for a project that already has one; with no name it returns True
    ''' and leaves naming to IO_Salva. Cancelling returns False.
    ''' </summary>
    Private Function IO_CambiaNomeProgetto() As Boolean
        On Error Resume Next

        If TERMOLOG.Archivi.Globale.nomeFilePDCSmart = "" Then Return True
        Dim fd = New SaveFileDialog

        fd.FileName = System.IO.Path.GetFileName(TERMOLOG.Archivi.Globale.nomeFilePDCSmart)
        fd.InitialDirectory = System.IO.Path.GetDirectoryName(TERMOLOG.Archivi.Globale.nomeFilePDCSmart)
        fd.Filter = "Smart PDC (*.PdcX)|*.PdcX"

        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            TERMOLOG.Archivi.Globale.nomeFilePDCSmart = fd.FileName
            Modo_AggiornaCaption()
            IO_PushFile(True)
            fd = Nothing
            Return True
        End If
        fd = Nothing
        Return False

    End Function

    ''' <summary>
    ''' Prepares the global variables, then converts the current heat-pump project using the setting
    ''' chosen in the export dialog; it returns True whether or not the dialog was confirmed.
    ''' </summary>
    Private Function IO_Esporta() As Boolean
        On Error Resume Next

        PreparaVariabiliGlobali()
        Dim fes As New frmEsporta
        If fes.ShowDialog = DialogResult.OK Then
            Dim ces As New clEsporta
            ces.progetto = ilProgetto
            ces.Converti(fes.RelX, True)
        End If
        Return True
    End Function

    'funzione principale che salva il file
    'ritorna True se il progetto è stato salvato
    Private Function IO_Salva(Optional ChiediNome As Boolean = False, Optional PerEsportazione As Boolean = False) As Boolean

        On Error Resume Next

        ' Saving stops when the PDC Smart module is not enabled or when ModificaPendente reports
        ' an edit still pending.
        If Not Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.PDCSmart, False) Then Return False

        If ModificaPendente() Then Return False

        If Abilitazione_Test() Then

            Me.Cursor = Cursors.Arrow

            MessaggioDEMO("")

            ' In demo mode a demo message is shown and Nothing is returned, which a Boolean
            ' function turns into False, so nothing is saved.
            Return Nothing

        Else

            If TERMOLOG.Archivi.Globale.nomeFilePDCSmart = "" Or ChiediNome Then
                'chiede il nome del file
                Dim frmf = New SaveFileDialog

                frmf.Title = "Seleziona il nome del progetto di PDC Smart"
                frmf.InitialDirectory = Folder_Progetti()
                frmf.Filter = "PDC Smart (*.PdcX)|*.PdcX"
                frmf.DefaultExt = ".PdcX"
                frmf.CheckPathExists = True
                frmf.OverwritePrompt = True
                ' The suggested name is the first free "PDCSmart n.PdcX" in the projects folder.
                frmf.FileName = System.IO.Path.GetFileName(IO_GetNextName(frmf.InitialDirectory))

                If frmf.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    TERMOLOG.Archivi.Globale.nomeFilePDCSmart = frmf.FileName
                Else
                    Return False
                End If

            End If

            If TERMOLOG.Archivi.Globale.nomeFilePDCSmart = "" Then Return False

            'init del progetto ed il salvataggio dei campi del progetto 
            Dim stream1 As New System.IO.StreamWriter(File_Progetto)
            Dim myXmlTextWriter1 As New Xml.XmlTextWriter(stream1)

            myXmlTextWriter1.WriteStartElement("ProgettoCorrente")
            prog.WriteXml(myXmlTextWriter1)
            myXmlTextWriter1.WriteEndElement()
            myXmlTextWriter1.Close()
            stream1.Close()

            'salvataggio dello stato dell'edificio
            Dim stream2 As New System.IO.StreamWriter(File_IG)
            Dim myXmlTextWriter2 As New Xml.XmlTextWriter(stream2)
            myXmlTextWriter2.WriteStartElement("Edificio")
            edificio.WriteXml(myXmlTextWriter2)
            myXmlTextWriter2.WriteEndElement()
            myXmlTextWriter2.Close()
            stream2.Close()

            'save dati PDC
            Dim stream4 As New System.IO.StreamWriter(System.IO.Path.Combine(folderTemp, "PDCSmart.xml"))
            Dim myXmlTextWriter4 As New Xml.XmlTextWriter(stream4)
            ilProgetto.WriteXml(myXmlTextWriter4)
            myXmlTextWriter4.Close()
            stream4.Close()
            ' A file that could not be opened for writing leaves its stream Nothing.
            If stream1 Is Nothing OrElse stream2 Is Nothing OrElse stream4 Is Nothing Then
                MsgBox("Non riesco a scrivere i dati del progetto. Il progetto non è stato salvato", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                Return False
            End If


            ''COMPRIME IL TUTTO
            If Not IO_ComprimiProgettoCorrente() Then Return False

            ' Thumbnail and address text are stored in Folder_Thumb under the project file name
            ' plus ".jpg" and ".txt", e.g. "PDCSmart 1.PdcX.jpg".
            Dim nomeFileImmagine = System.IO.Path.Combine(Folder_Thumb, System.IO.Path.GetFileName(TERMOLOG.Archivi.Globale.nomeFilePDCSmart) & ".jpg")
            If prog.Immagine <> "" AndAlso IO.File.Exists(prog.Immagine) Then
                CreaThumbNail(prog.Immagine, DimensioneThumb, nomeFileImmagine, 0)
            End If

            Dim nomeFileText = System.IO.Path.Combine(Folder_Thumb, System.IO.Path.GetFileName(TERMOLOG.Archivi.Globale.nomeFilePDCSmart) & ".txt")
            System.IO.File.WriteAllText(nomeFileText, prog.Comune & " - " & prog.Indirizzo & " " & prog.NCivico)

            IO_PushFile(True)
            Modo_AggiornaCaption()

            Return True
        End If

    End Function

    ''' <summary>
    ''' Tries "PDCSmart 1.PdcX" up to "PDCSmart 1000.PdcX" and returns the first path not on disk;
    ''' if all exist, the 1000 name is returned.
    ''' </summary>
    Private Function IO_GetNextName(cartella As String) As String
        On Error Resume Next

        Dim ret = ""
        For k = 1 To 1000
            ret = System.IO.Path.Combine(cartella, "PDCSmart " & k.ToString & ".PdcX")
            If Not IO.File.Exists(ret) Then Exit For
        Next
        Return ret

    End Function

    ''' <summary>
    ''' fileName "" or "*" shows the open dialog; SkipDomanda closes the current project without
    ''' offering to save. A name not ending in .pdcx loads nothing but still returns True.
    ''' </summary>
    Public Function IO_Apri(Optional ByVal fileName As String = "", Optional ByRef sceltoNo As Boolean = False, Optional ByVal SkipDomanda As Boolean = False) As Boolean
        On Error Resume Next

        'chiude il precedente se aperto (anche se ha appena fatto nuovo)
        If Not IO_Chiudi(sceltoNo, SkipDomanda) Then Return False
        Resetta()

        Dim FName As String = fileName
        'fa selezionare il nome del file
        If fileName = "" OrElse fileName = "*" Then

            Dim fd As New OpenFileDialog

            fd.Title = "Seleziona il nome del progetto di PDCSmart da caricare"
            fd.InitialDirectory = Folder_Progetti()
            fd.Filter = "PDCSmart (*.PdcX;)|*.PdcX"
            fd.DefaultExt = ".PdcX"
            fd.CheckPathExists = True
            fd.FileName = ""

            If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                FName = fd.FileName
            Else
                Return False
            End If
        End If

        If FName = "" Then Return False

        If FName.ToLower.EndsWith(".pdcx") Then

            TERMOLOG.Archivi.Globale.nomeFilePDCSmart = FName
            IO_DecomprimiProgettoCorrente()
            ' The general project file and PDCSmart.xml must both exist after unzipping; otherwise
            ' a blank project is started with skipChiudi True, as the old project was already
            ' closed.
            If Not System.IO.File.Exists(File_Progetto) OrElse Not System.IO.File.Exists(System.IO.Path.Combine(folderTemp, "PDCSmart.xml")) Then
                MsgBox("Il file " & FName & " è danneggiato o incompleto. Non riesco ad aprire il progetto", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                IO_Nuovo(True)
                Return False
            End If

            'legge il progetto PDC SMART
            prog = New clProgetto(folderTemp, False)
            Dim fn_in As New System.IO.StreamReader(File_Progetto)
            Dim reader_in As New Xml.XmlTextReader(fn_in)
            ' Clearing the resolver keeps the readers from fetching external resources named in
            ' the file.
            reader_in.XmlResolver = Nothing
            prog.ReadXml(reader_in)
            reader_in.Close()
            fn_in.Close()

            'legge l'edificio 
            edificio = New TERMOLOG.Archivi.Edificio.Edificio
            fn_in = New System.IO.StreamReader(File_IG)
            reader_in = New Xml.XmlTextReader(fn_in)
            reader_in.XmlResolver = Nothing
            edificio.ReadXml(reader_in)
            reader_in.Close()
            fn_in.Close()

            'legge pdc
            ilProgetto = New PDC.ProgettoPDC.clPDC
            fn_in = New System.IO.StreamReader(System.IO.Path.Combine(folderTemp, "PDCSmart.xml"))
            reader_in = New Xml.XmlTextReader(fn_in)
            reader_in.XmlResolver = Nothing
            ilProgetto.ReadXml(reader_in)
            reader_in.Close()
            fn_in.Close()
            ' The municipality is taken from the general project and Calcolato reset, so results
            ' are recalculated rather than trusted from the file.
            ilProgetto.Comune = prog.Comune
            ilProgetto.Calcolato = False

            IO_PushFile(False)

            Modo = E_MODO.E_PROGETTO_APERTO
            Modo_AggiornaCaption()

            ctrInputDatiPrincipali.New_Load()

            pMaiCalcolato = True
            Me.pLastPulsante = btnTabDati

        End If

        Return True

    End Function

    ''' <summary>
    ''' The subfolders are created first so unpacking into folderTemp has its target folders.
    ''' </summary>
    Public Sub IO_DecomprimiProgettoCorrente()
        On Error Resume Next

        ClGlobal.IO_CreaSubDirectories(folderTemp)

        Decomprimi(folderTemp, ".PdcX", TERMOLOG.Archivi.Globale.nomeFilePDCSmart, False, False, Nothing)

    End Sub

    ''' <summary>
    ''' Before the archive is overwritten, the previous saved file is copied to a temporary file.
    ''' After a successful zip, an existing ".back" becomes ".back.old" and the pre-save copy
    ''' becomes ".back", so ".back" holds the version before this save and ".back.old" the one
    ''' before that.
    ''' </summary>
    Public Function IO_ComprimiProgettoCorrente() As Boolean
        On Error Resume Next

        'salva il file in corso nel file di ripristino
        Dim nomefile = My.Computer.FileSystem.GetTempFileName
        Dim errore As String = ""

        Me.UseWaitCursor = True
        If System.IO.File.Exists(TERMOLOG.Archivi.Globale.nomeFilePDCSmart) Then
            FileCopy(TERMOLOG.Archivi.Globale.nomeFilePDCSmart, nomefile)
        Else
            ' GetTempFileName creates an empty file, so it is deleted when there is no earlier
            ' version to keep, and no ".back" is written.
            System.IO.File.Delete(nomefile)
            nomefile = ""
        End If

        Dim zipOK = Comprimi(folderTemp, "*.*", TERMOLOG.Archivi.Globale.nomeFilePDCSmart, False, errore, Nothing, False)

        If Not zipOK Then
            MsgBox(String.Format("Il file {0} è bloccato da qualche programma. Non riesco a salvare il progetto", errore), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
        Else
            If System.IO.File.Exists(TERMOLOG.Archivi.Globale.nomeFilePDCSmart & ".back") Then
                FileCopy(TERMOLOG.Archivi.Globale.nomeFilePDCSmart & ".back", TERMOLOG.Archivi.Globale.nomeFilePDCSmart & ".back.old")
            End If
            If nomefile <> "" Then FileCopy(nomefile, TERMOLOG.Archivi.Globale.nomeFilePDCSmart & ".back")
        End If

        ' The temporary copy is removed whether or not compression succeeded.
        If System.IO.File.Exists(nomefile) Then System.IO.File.Delete(nomefile)
        Me.UseWaitCursor = False
        Return zipOK

    End Function


#End Region

#Region "Interattività: tab"


#End Region


End Class
