' Runs a start screen with two pages: the start page holds a grid of tiles and a recent-files
' list, and the questions page asks a follow-up question for the chosen tile. A tile click goes
' through InterventoSelezionato, which checks enablement, stores the choice in
' clWizardone.DatiWizard, and then either shows the questions page or calls FinitoWizard directly.
' FinitoWizard writes DatiWizard to an XML file and maps the tile and answer to a module launch or
' to an event for the host. A lock file written before some launches blocks later launches while
' it exists. Aggiorna must be called after construction, because it creates the shadow painter and
' loads the recent-files archive.
Imports TERMOLOG.Strumenti.Wizard
Imports TERMOLOG.Strumenti.Programma

Public Class ctrMain

#Region "Eventi"

    ''' <summary>
    ''' Raised after every call to AvviaModuloWizard, once ModuloAvvia has returned; launches that
    ''' go through the other events do not raise it.
    ''' </summary>
    Public Event AvviatoModulo()
    ''' <summary>
    ''' Raised by FinitoWizard for the Ponti abacus answers and for two of the Acustica answers,
    ''' each with its own calculation type.
    ''' </summary>
    Public Event AvviaPonti(calcolo As Archivi.Elementi.PonteTermico.TIPO_CALCOLO)
    Public Event AvviaCompensi()
    Public Event AvviaToolCamino()
    ''' <summary>
    ''' Raised only for a file that exists on disk; missing files are handled inside this control.
    ''' </summary>
    Public Event ApriFile(nomeFile As String)

#End Region

#Region "Enums"

    ''' <summary>
    ''' SettaPagina hides both tables and then shows the one named here, so exactly one page is
    ''' visible after each call.
    ''' </summary>
    Private Enum E_PAGINA
        Start
        Domande
    End Enum

#End Region

#Region "Variabili"

    ''' <summary>
    ''' The three child controls are created on demand by the Init_ methods; WithEvents lets the
    ''' handlers at the end of the class receive their events.
    ''' </summary>
    Private WithEvents CtrPiastrelle As ctrPiastrelleMain
    Private WithEvents CtrDomande As ctrDomandeMain
    Private WithEvents CtrFile As Strumenti.ctrFileRecenti

    ''' <summary>
    ''' Created in Aggiorna on the first call, or again when it is forced; EliminaFile and
    ''' MostraFileRecenti both work on this instance.
    ''' </summary>
    Private ArchivioFile As Strumenti.Archivi.ArchivioFileRecenti

    ''' <summary>
    ''' Used as the spread of the DropShadow and also as the size of the outer rows and columns of
    ''' both tables, so each shadow has an 8-pixel band to be painted into.
    ''' </summary>
    Private Const ShadowSpread As Integer = 8
    ''' <summary>
    ''' Stays Nothing until Aggiorna runs; until then both Paint handlers draw no shadows.
    ''' </summary>
    Private Shadow As Strumenti.DropShadow

#End Region

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)

        Init_Form()

    End Sub

    Private Sub Init_Form()

        Me.BackColor = Strumenti.CostantiColori.GRIGIO_CHIARISSIMO
        Me.Padding = New Padding(23, 9, 21, 33)
        Me.Margin = System.Windows.Forms.Padding.Empty

        Me.DoubleBuffered = True

        ' start

        tblStart.Dock = DockStyle.Fill

        ' Rows 0 and 4 and columns 0 and 2 become the shadow bands, so tblStart needs at least
        ' five rows and three columns.
        tblStart.RowStyles(0).Height = ShadowSpread
        tblStart.RowStyles(4).Height = ShadowSpread
        tblStart.ColumnStyles(0).Width = ShadowSpread
        tblStart.ColumnStyles(2).Width = ShadowSpread

        PanelPiastrelle.Height = 386

        PanelPiastrelle.BackColor = Color.White

        lblPiastrelle.Font = Strumenti.clFont.FontStandard(20, True)
        lblPiastrelle.ForeColor = Strumenti.CostantiColori.NERO_TESTO
        lblPiastrelle.Height = 46

        LinePiastrelle.Height = 1
        LinePiastrelle.ForeColor = Strumenti.CostantiColori.VERDE_09A61C

        ' The recent-files panel copies its colours, font and heights from the tile panel, so any
        ' styling change to the tile panel must be made above these lines.
        PanelFile.BackColor = PanelPiastrelle.BackColor
        lblFile.Font = lblPiastrelle.Font
        lblFile.ForeColor = lblPiastrelle.ForeColor
        lblFile.Height = lblPiastrelle.Height
        LineFile.Height = LinePiastrelle.Height
        LineFile.ForeColor = LinePiastrelle.ForeColor

        ' domande

        tblDomande.Dock = DockStyle.Fill

        ' The questions table gets the same shadow bands, in rows 0 and 2 and columns 0 and 2.
        tblDomande.RowStyles(0).Height = ShadowSpread
        tblDomande.RowStyles(2).Height = ShadowSpread
        tblDomande.ColumnStyles(0).Width = ShadowSpread
        tblDomande.ColumnStyles(2).Width = ShadowSpread
        ' The start page is the only visible page when the control is first shown.
        tblDomande.Visible = False

        PanelDomande.BackColor = PanelPiastrelle.BackColor
        lblIntervento.Font = lblPiastrelle.Font
        lblIntervento.ForeColor = lblPiastrelle.ForeColor
        lblIntervento.Height = lblPiastrelle.Height

        LineDomande.Height = LinePiastrelle.Height
        LineDomande.ForeColor = LinePiastrelle.ForeColor

        PicIndietro.Image = Strumenti.My.Resources.Arrow_left_verde
        PicIndietro.SizeMode = PictureBoxSizeMode.CenterImage
        PicIndietro.Cursor = Cursors.Hand
        PicIndietro.Location = New Point(0, 0)
        ' The width is the image width plus 32 and the height matches the title label (46), so the
        ' arrow covers the left end of the title strip; BringToFront keeps it above lblIntervento.
        PicIndietro.Size = New Size(PicIndietro.Image.Width + 32, lblIntervento.Height)
        PicIndietro.BringToFront()

        ' The child controls are created only after the panels that will host them have been
        ' styled.
        Init_Piastrelle()
        Init_Domande()
        Init_FileRecenti()

        ' cancello eventuali lock file del wizardone
        Dim nomeLock As String = File_LockWizardone()
        ' A lock left over from an earlier run is removed here; otherwise FinitoWizard would
        ' refuse the first launch.
        If IO.File.Exists(nomeLock) Then IO.File.Delete(nomeLock)

    End Sub

    ''' <summary>
    ''' Creates the tile control once and docks it into PanelPiastrelle; later calls only bring it
    ''' to the front. Because of On Error Resume Next, any error is skipped and execution goes on
    ''' with the next statement.
    ''' </summary>
    Private Sub Init_Piastrelle()

        On Error Resume Next

        If CtrPiastrelle Is Nothing Then

            CtrPiastrelle = New ctrPiastrelleMain

            CtrPiastrelle.Dock = DockStyle.Fill
            PanelPiastrelle.Controls.Add(CtrPiastrelle)

        End If

        CtrPiastrelle.BringToFront()

    End Sub

    ''' <summary>
    ''' Same pattern as Init_Piastrelle, for the questions control inside PanelDomande.
    ''' </summary>
    Private Sub Init_Domande()

        On Error Resume Next

        If CtrDomande Is Nothing Then

            CtrDomande = New ctrDomandeMain

            CtrDomande.Dock = DockStyle.Fill
            PanelDomande.Controls.Add(CtrDomande)

        End If

        CtrDomande.BringToFront()

    End Sub

    ''' <summary>
    ''' Same pattern again, for the recent-files control inside PanelFile.
    ''' </summary>
    Private Sub Init_FileRecenti()

        On Error Resume Next

        If (CtrFile Is Nothing) Then
            CtrFile = New Strumenti.ctrFileRecenti
            CtrFile.Dock = DockStyle.Fill

            PanelFile.Controls.Add(CtrFile)
        End If

        CtrFile.BringToFront()

    End Sub

    ''' <summary>
    ''' Both tables are docked to Fill in the same area, so BringToFront is also needed to put the
    ''' shown table above the hidden one in z-order.
    ''' </summary>
    Private Sub SettaPagina(cosa As E_PAGINA)

        On Error Resume Next

        tblStart.Visible = False
        tblDomande.Visible = False

        Select Case cosa

            Case E_PAGINA.Start
                tblStart.Visible = True
                tblStart.BringToFront()

            Case E_PAGINA.Domande
                tblDomande.Visible = True
                tblDomande.BringToFront()

        End Select

    End Sub

    ''' <summary>
    ''' Always returns to the start page and reloads the tiles. With forza set to True, it also
    ''' rereads enablements and rebuilds the recent-files archive from storage; otherwise the
    ''' archive is built only on the first call. Layout is suspended during the work, and Refresh
    ''' forces a repaint so the shadows appear.
    ''' </summary>
    Public Sub Aggiorna(Optional forza As Boolean = False)

        On Error Resume Next

        Me.SuspendLayout()

        If Shadow Is Nothing Then

            ' The shadow is built once from the BackColor set in Init_Form, so a later change to
            ' BackColor does not reach the shadow.
            Shadow = New Strumenti.DropShadow(Me.BackColor, ShadowSpread)

        End If

        ' Enablements are reread before the tiles reload, so New_Load can see any change in the
        ' locks.
        If forza Then Strumenti.Moduli.RileggiAbilitazioni()

        SettaPagina(E_PAGINA.Start)

        If CtrPiastrelle IsNot Nothing Then CtrPiastrelle.New_Load()

        If ArchivioFile Is Nothing OrElse forza Then

            ArchivioFile = New Strumenti.Archivi.ArchivioFileRecenti
            CaricaMostraFileRecenti()

        End If

        Me.ResumeLayout()

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Has three branches. Diagnosi_Sanitarie shows a package message and stops when it is not
    ''' enabled. Acustilog and Cic skip the check. Every other tile gets a second chance through the
    ''' cache check before it is refused. Only a tile that passes reaches DatiWizard.
    ''' </summary>
    Private Sub InterventoSelezionato(intervento As TipoIntervento)

        On Error Resume Next

        Select Case intervento

            Case TipoIntervento.Diagnosi_Sanitarie

                Dim abilitato As Boolean = clIntervento.InterventoAbilitato(intervento)

                If Not abilitato Then

                    Strumenti.Programma.MessaggioGOPRO_ONLINE_MancaAbilitazionePacchetto(Strumenti.Abilitazione.E_BUNDLE.GP_PROFESSIONISTA)

                    Exit Sub

                End If

            ' These two tiles go straight on to storing the choice, with no enablement check.
            Case TipoIntervento.Acustilog,
                TipoIntervento.Cic

            Case Else

                Dim abilitato As Boolean = clIntervento.InterventoAbilitato(intervento)

                If Not abilitato Then

                    ' Enablement can change while the cache check is running. For example, if the
                    ' first check is False, the cache call returns True and a new check is True,
                    ' then enablements are reread and the tiles are reloaded so their locks
                    ' disappear.
                    Dim pacchetto = clIntervento.PacchettoIntervento(intervento)
                    If Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(pacchetto, True) Then

                        ' controllo che ci sia abilitazione
                        abilitato = clIntervento.InterventoAbilitato(intervento)
                        If abilitato Then

                            ' rileggo abilitazioni
                            Strumenti.Moduli.RileggiAbilitazioni()

                            ' devo riempire di nuovo la grid perché hanno tolto il lock delle piastrelle
                            CtrPiastrelle.New_Load()

                        End If

                    End If

                End If

                ' Still not enabled: the method leaves before DatiWizard is touched, so the
                ' previous choice stays stored.
                If Not abilitato Then

                    Exit Sub

                End If

        End Select

        ' The tile is stored now and the answer later in RispostaSelezionata; FinitoWizard reads
        ' both fields.
        clWizardone.DatiWizard.Intervento = intervento

        If clIntervento.InterventoHaDomande(intervento) Then

            SettaPagina(E_PAGINA.Domande)

            ' The title shows the tile's text, and the questions control is loaded with that
            ' tile's questions.
            lblIntervento.Text = clIntervento.InterventoToString(intervento)
            CtrDomande.New_Load(intervento)

        Else

            FinitoWizard()

        End If

    End Sub

    ''' <summary>
    ''' Stores the answer and finishes; no enablement check is repeated here.
    ''' </summary>
    Private Sub RispostaSelezionata(domanda As Domande)

        On Error Resume Next

        clWizardone.DatiWizard.Domanda = domanda

        FinitoWizard()

    End Sub

    ''' <summary>
    ''' While the lock file exists, it only shows the message: nothing is serialized and nothing
    ''' starts. Otherwise it writes DatiWizard to XML and dispatches on the tile and then on the
    ''' answer. A tile or answer that no Case lists gets only the XML write.
    ''' </summary>
    Private Sub FinitoWizard()

        On Error Resume Next

        ' controllo se esiste il file LockWizardone
        Dim lockWizardone As String = File_LockWizardone()

        If IO.File.Exists(lockWizardone) Then

            Using msg As New RensaTra.Controlli.LogicalMsgBox("Stai aprendo già un nuovo file. Attendi che si completi l´apertura del file precedente prima di creare un nuovo file.", MessageBoxButtons.OK)

                msg.SoloOk()

                msg.ShowDialog(Me)

            End Using

        Else

            ' The XML is written before any module or event runs, so it always holds the choice
            ' that is being launched.
            RensaTra.Serializzatore.Serializzatore.Serialize(clWizardone.DatiWizard, File_XmlWizardone())

            Select Case (clWizardone.DatiWizard.Intervento)

                Case TipoIntervento.DOCET

                    Select Case (clWizardone.DatiWizard.Domanda)

                        Case Domande.DOCET_SimilDOCET_Anno2005,
                             Domande.DOCET_SimilDOCET_AnniSuccessivi,
                             Domande.DOCET_DART_SottoZona,
                             Domande.DOCET_DART_TelaioBoiler

                            ' These four DOCET answers set the flag to True and any other answer
                            ' sets it to False; DOCET then starts in both cases.
                            Set_WizardSimilDOCET(True)

                        Case Else

                            Set_WizardSimilDOCET(False)

                    End Select

                    AvviaModuloWizard(Strumenti.Moduli.Modulo.DOCET)

                Case TipoIntervento.Handicap

                    AvviaModuloWizard(Strumenti.Moduli.Modulo.Handicap)

                Case TipoIntervento.Ponti

                    Select Case (clWizardone.DatiWizard.Domanda)

                        Case Domande.Pontitermici_Geom1,
                             Domande.Pontitermici_Geom2,
                             Domande.Pontitermici_Geom3

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.CALCOLO_RAPIDO_DEI_PONTI_TERMICI)

                        ' Compensi and the chimney tool are started by the host through events, so
                        ' AvviatoModulo is not raised and the questions page stays visible.
                        Case Domande.Pontitermici_Compensi

                            ' chiamo funzione
                            RaiseEvent AvviaCompensi()

                        Case Domande.Pontitermici_ToolCamini

                            ' chiamo funzione
                            RaiseEvent AvviaToolCamino()

                        Case Domande.Pontitermici_rpt

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.Handicap)

                        ' the questions of the start page's tile (029's clDomande): FEM, the two abacuses
                        Case Domande.Ponti_01

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.PontiFem)

                        Case Domande.Ponti_02

                            ' Ponti_02 and Ponti_03 hand the work to the host with the two abacus
                            ' calculation types, instead of starting a module.
                            RaiseEvent AvviaPonti(Archivi.Elementi.PonteTermico.TIPO_CALCOLO.ABACO_CESTEC)

                        Case Domande.Ponti_03

                            RaiseEvent AvviaPonti(Archivi.Elementi.PonteTermico.TIPO_CALCOLO.ABACO_SUISSE_ENERGIE)

                    End Select

                Case TipoIntervento.Termolog

                    Select Case (clWizardone.DatiWizard.Domanda)

                        ' Only the 21172 answer starts the newer module; every other Termolog
                        ' answer starts TERMOLOG_old.
                        Case Domande.Termolog_21172

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.Termolog21172)

                        Case Else

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.TERMOLOG_old)

                    End Select

                Case TipoIntervento.Diagnosi_Sanitarie

                    AvviaModuloWizard(Strumenti.Moduli.Modulo.Diagnosi_Sanitarie)

                Case TipoIntervento.Professionisti

                    AvviaModuloWizard(Strumenti.Moduli.Modulo.Firme)

                Case TipoIntervento.Certificatore

                    Select Case (clWizardone.DatiWizard.Domanda)

                        Case Domande.Certificatore_ProfessionalStandard

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.ProfessionalStandard)

                        Case Domande.Certificatore_DiagnosiSanitarie

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.Diagnosi_Sanitarie)

                        Case Domande.Certificatore_Diagnosi

                            ' The diagnosis answer picks the module from the cache's diagnosis
                            ' check: TERMOLOG_old when it returns True, Handicap otherwise.
                            If Strumenti.AbilitazioneCache.Cache.AbilitatoDiagnosi(True) Then

                                AvviaModuloWizard(Strumenti.Moduli.Modulo.TERMOLOG_old)

                            Else

                                AvviaModuloWizard(Strumenti.Moduli.Modulo.Handicap)

                            End If

                        Case Domande.Certificatore_Geometria

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.GeomDiagnosi)

                        Case Domande.Certificatore_Verifica

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.TverificaISO)

                        Case Domande.Certificatore_Certificatore

                            ' Checks run in order: certificatore starts DOCET; otherwise
                            ' progettista starts Handicap; otherwise TERMOLOG_old starts.
                            If Strumenti.AbilitazioneCache.Cache.AbilitatoCertificatore(True) Then

                                AvviaModuloWizard(Strumenti.Moduli.Modulo.DOCET)

                            Else

                                If Strumenti.AbilitazioneCache.Cache.AbilitatoProgettista(True) Then
                                    AvviaModuloWizard(Strumenti.Moduli.Modulo.Handicap)

                                Else
                                    AvviaModuloWizard(Strumenti.Moduli.Modulo.TERMOLOG_old)

                                End If

                            End If

                        Case Domande.Certificatore_Termolog_SuFile_ApriTERMOLOG,
                            Domande.Certificatore_Termolog_SuFile_ProcedereTERMOLOG,
                            Domande.Certificatore_Termolog_SenzaFileApriTermolog

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.TVCASA)

                        Case Domande.Certificatore_Gestione_TBS

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.TEST_INTERFACCE)

                    End Select

                Case TipoIntervento.Acustica

                    Select Case (clWizardone.DatiWizard.Domanda)

                        Case Domande.Acustica_SistemaSemplificato,
                             Domande.Acustica_SistemaFieED

                            ' Both answers start FieED only when the cache check returns True;
                            ' otherwise nothing starts after the XML write.
                            If Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.Acustica, True) Then

                                AvviaModuloWizard(Strumenti.Moduli.Modulo.FieED)

                            End If

                        Case Domande.Acustica_SistemaPontiTermici

                            ' These two answers go to the host as AvviaPonti events with the
                            ' PontiTermici and Involucro calculation types.
                            RaiseEvent AvviaPonti(Archivi.Elementi.PonteTermico.TIPO_CALCOLO.PontiTermici)

                        Case Domande.Acustica_SistemaInvolucro

                            RaiseEvent AvviaPonti(Archivi.Elementi.PonteTermico.TIPO_CALCOLO.Involucro)

                    End Select

                Case TipoIntervento.EffettuazioneMisura

                    Select Case (clWizardone.DatiWizard.Domanda)

                        Case Domande.EffettuazioneMisura_Consumo

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.CONSUMO_PELLET)

                        Case Domande.EffettuazioneMisura_Acustica

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.Acustica_2018)

                    End Select

                Case TipoIntervento.Acustilog

                    ' Acustilog opens through its own handler object, so AvviatoModulo is not
                    ' raised and the page is not reset.
                    Dim gestione As New Termolog.gestioneFileAcustilog()
                    gestione.ApriAcustilog()

                Case TipoIntervento.Errori

                    AvviaModuloWizard(Strumenti.Moduli.Modulo.Errori)

                Case TipoIntervento.Cic
                    ' The video dialog is shown only when Get_VideoCic returns True;
                    ' Termolog_AvviaCiC runs in both cases.
                    If Get_VideoCic() Then
                        Using frmCic As New Archivi.frmVideoCic()
                            frmCic.ShowDialog()
                        End Using
                    End If
                    Termolog_AvviaCiC()

                ' the other tiles of the start page (029's wizard) open the module each is licensed by
                ' (clIntervento.InterventoAbilitato), or the one their question names
                Case TipoIntervento.Legge10

                    AvviaModuloWizard(Strumenti.Moduli.Modulo.Progettista)

                Case TipoIntervento.Enea

                    Select Case (clWizardone.DatiWizard.Domanda)

                        ' Answers 02 and 03 start BonusFiscali, 04 and 05 raise the same events as
                        ' the Ponti answers, and any other answer starts SuperBonus.
                        Case Domande.Enea_02, Domande.Enea_03

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.BonusFiscali)

                        Case Domande.Enea_04

                            RaiseEvent AvviaCompensi()

                        Case Domande.Enea_05

                            RaiseEvent AvviaToolCamino()

                        Case Else

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.SuperBonus)

                    End Select

                Case TipoIntervento.Diagnosi

                    AvviaModuloWizard(Strumenti.Moduli.Modulo.Diagnosi)

                Case TipoIntervento.PDC

                    AvviaModuloWizard(Strumenti.Moduli.Modulo.PdcSmart)

                Case TipoIntervento.ComunitàEnergetiche

                    AvviaModuloWizard(Strumenti.Moduli.Modulo.SolareFoto)

                Case TipoIntervento.Impianti

                    ' Answer 02 starts PdcSmart, 06 starts Inail, 08 and 10 start
                    ' Contabilizzazione, and any other answer starts Impianti.
                    Select Case (clWizardone.DatiWizard.Domanda)

                        Case Domande.Impianti_02

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.PdcSmart)

                        Case Domande.Impianti_06

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.Inail)

                        Case Domande.Impianti_08, Domande.Impianti_10

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.Contabilizzazione)

                        Case Else

                            AvviaModuloWizard(Strumenti.Moduli.Modulo.Impianti)

                    End Select

                Case TipoIntervento.Green

                    ' Only Green_02 starts the renovation module; any other answer starts Green.
                    If clWizardone.DatiWizard.Domanda = Domande.Green_02 Then

                        AvviaModuloWizard(Strumenti.Moduli.Modulo.GreenRistruttura)

                    Else

                        AvviaModuloWizard(Strumenti.Moduli.Modulo.Green)

                    End If

                Case TipoIntervento.Antincendio

                    AvviaModuloWizard(Strumenti.Moduli.Modulo.Antincendio)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' For six modules it writes the lock file before starting them; FinitoWizard refuses further
    ''' launches while that file exists. It then starts the module, raises AvviatoModulo and returns
    ''' to the start page, so the next visit begins with the tiles.
    ''' </summary>
    Private Sub AvviaModuloWizard(m As Strumenti.Moduli.Modulo)

        On Error Resume Next

        Select Case m

            Case Strumenti.Moduli.Modulo.PontiFem,
                 Strumenti.Moduli.Modulo.CALCOLO_RAPIDO_DEI_PONTI_TERMICI,
                 Strumenti.Moduli.Modulo.DOCET,
                 Strumenti.Moduli.Modulo.TERMOLOG_old,
                 Strumenti.Moduli.Modulo.TVCASA,
                 Strumenti.Moduli.Modulo.Handicap

                Dim nomeFileLock = File_LockWizardone()

                ' The file's content is the text "0"; FinitoWizard and Init_Form only test whether
                ' the file exists.
                IO.File.WriteAllText(nomeFileLock, "0")

        End Select

        ' Every module loads its sets and thresholds except Acustica_2018, which is started with
        ' this flag set to False.
        Dim caricaInsiemiESoglia As Boolean = True

        If m = Strumenti.Moduli.Modulo.Acustica_2018 Then

            caricaInsiemiESoglia = False

        End If

        ' Each module is started with an empty string as its second argument.
        Strumenti.Moduli.ModuloAvvia(m, String.Empty, caricaInsiemiESoglia)
        RaiseEvent AvviatoModulo()
        SettaPagina(E_PAGINA.Start)

    End Sub

    ''' <summary>
    ''' Reads the user's stored archive into ArchivioFile and then refreshes the list without
    ''' keeping the current page.
    ''' </summary>
    Private Sub CaricaMostraFileRecenti()

        ArchivioFile.CaricaArchivioUtente()

        MostraFileRecenti(False)

    End Sub

    ''' <summary>
    ''' With mantieniPagina set to True, the list control is asked to keep its current page;
    ''' EliminaFile uses that after removing an entry.
    ''' </summary>
    Private Sub MostraFileRecenti(mantieniPagina As Boolean)

        CtrFile.New_Load(ArchivioFile, mantieniPagina)

    End Sub

    ''' <summary>
    ''' A missing file is handled differently by caller. From the questions control (wizard True) it
    ''' only shows a message. From the recent list it offers to remove the entry, and only an OK
    ''' result calls EliminaFile. An existing file goes to the host, and the archive is then
    ''' reloaded from storage.
    ''' </summary>
    Private Sub ApriFileDaNome(nomeFile As String, wizard As Boolean)

        On Error Resume Next

        If Not IO.File.Exists(nomeFile) Then

            If wizard Then

                Dim msgStr As String = Archivi.My.Resources.Il_file_selezionato_non_esiste

                Using msg As New RensaTra.Controlli.LogicalMsgBox(msgStr, MessageBoxButtons.OK)

                    msg.SoloOk()

                    msg.ShowDialog(Me)

                End Using

            Else

                Dim msgStr As String = Archivi.My.Resources.Il_file_selezionato_non_esiste & vbCrLf & Archivi.My.Resources.String9

                Using msgResult As New RensaTra.Controlli.LogicalMsgBox(msgStr, Archivi.My.Resources.Si, Archivi.My.Resources.No, _
                                                                              MessageBoxButtons.OK)

                    If msgResult.ShowDialog(Me) = DialogResult.OK Then

                        EliminaFile(nomeFile)

                    End If

                End Using

            End If

        Else

            RaiseEvent ApriFile(nomeFile)

            ' The list is rebuilt from the stored archive after the host has handled the ApriFile
            ' event.
            CaricaMostraFileRecenti()

        End If

    End Sub

    ''' <summary>
    ''' An empty name is ignored. An existing file opens Explorer with that file selected. If only
    ''' its folder exists, the folder is opened. If neither exists, it offers to remove the entry
    ''' from the list.
    ''' </summary>
    Private Sub ApriPercorsoFile(nomeFile As String)

        On Error Resume Next

        If String.IsNullOrEmpty(nomeFile) Then Exit Sub

        If IO.File.Exists(nomeFile) Then

            ' The /select switch takes the quoted path, so paths that contain spaces still select
            ' the right file.
            System.Diagnostics.Process.Start("Explorer.exe", String.Format("/select,""{0}""", nomeFile))

        Else

            Dim cartella As String = IO.Path.GetDirectoryName(nomeFile)

            If IO.Directory.Exists(cartella) Then

                System.Diagnostics.Process.Start(cartella)

            Else

                Dim msgStr As String = Archivi.My.Resources.Il_file_selezionato_non_esiste & vbCrLf & Archivi.My.Resources.String9

                Using msgResult As New RensaTra.Controlli.LogicalMsgBox(msgStr, Archivi.My.Resources.Si, Archivi.My.Resources.No, _
                                                                              MessageBoxButtons.OK)

                    If msgResult.ShowDialog(Me) = DialogResult.OK Then

                        EliminaFile(nomeFile)

                    End If

                End Using

            End If

        End If

    End Sub

    ''' <summary>
    ''' A missing source offers to remove the entry. Otherwise the copy's name comes from
    ''' CambiaEstensione with the " COPIA" suffix, and the copy is opened through the recent-list
    ''' path.
    ''' </summary>
    Private Sub DuplicaFile(nomeFile As String)

        On Error Resume Next

        If Not IO.File.Exists(nomeFile) Then

            Dim msgStr As String = Archivi.My.Resources.Il_file_selezionato_non_esiste & vbCrLf & Archivi.My.Resources.String9

            Using msgResult As New RensaTra.Controlli.LogicalMsgBox(msgStr, Archivi.My.Resources.Si, Archivi.My.Resources.No, _
                                                                          MessageBoxButtons.OK)

                If msgResult.ShowDialog(Me) = DialogResult.OK Then

                    EliminaFile(nomeFile)

                End If

            End Using

        Else

            Dim estensione As String = IO.Path.GetExtension(nomeFile)

            Dim nuovoFile As String = Strumenti.ControlliStringhe.CambiaEstensione(nomeFile, estensione, " COPIA")

            ' An existing copy is never overwritten: it is reopened as it stands, so repeated
            ' duplication keeps opening the same copy.
            If Not IO.File.Exists(nuovoFile) Then

                IO.File.Copy(nomeFile, nuovoFile)

            End If

            ApriFileDaNome(nuovoFile, False)

        End If

    End Sub

    ''' <summary>
    ''' Removes only the name from the archive, saves the archive and redraws the list on its
    ''' current page; the file on disk is not touched.
    ''' </summary>
    Private Sub EliminaFile(file As String)

        On Error Resume Next

        ArchivioFile.PopNome(file)

        ArchivioFile.SalvaArchivioUtente()

        MostraFileRecenti(True)

    End Sub

    ''' <summary>
    ''' Shadows for both start-page panels are painted on the table's surface inside the
    ''' ShadowSpread bands, with offsets 0 and 2.
    ''' </summary>
    Private Sub tblStart_Paint(sender As Object, e As PaintEventArgs) Handles tblStart.Paint

        If Shadow IsNot Nothing Then

            Shadow.DrawShadow(e.Graphics, PanelPiastrelle, 0, 2)
            Shadow.DrawShadow(e.Graphics, PanelFile, 0, 2)

        End If

    End Sub

    Private Sub tblDomande_Paint(sender As Object, e As PaintEventArgs) Handles tblDomande.Paint

        If Shadow IsNot Nothing Then

            Shadow.DrawShadow(e.Graphics, PanelDomande, 0, 2)

        End If

    End Sub

    ''' <summary>
    ''' A tile click starts the flow in InterventoSelezionato.
    ''' </summary>
    Private Sub CtrPiastrelle_InterventoClick(intervento As TipoIntervento) Handles CtrPiastrelle.InterventoClick

        InterventoSelezionato(intervento)

    End Sub

    ''' <summary>
    ''' The back arrow only switches pages; the tile already stored in DatiWizard is kept.
    ''' </summary>
    Private Sub PicIndietro_Click(sender As Object, e As EventArgs) Handles PicIndietro.Click

        SettaPagina(E_PAGINA.Start)

    End Sub

    ''' <summary>
    ''' An answer ends the wizard at once; there is no confirmation step.
    ''' </summary>
    Private Sub CtrDomande_RispostaChanged(domanda As Domande) Handles CtrDomande.RispostaChanged

        RispostaSelezionata(domanda)

    End Sub

    ''' <summary>
    ''' Files opened from the questions control use the wizard branch, so a missing file only shows
    ''' a message and the list is left unchanged.
    ''' </summary>
    Private Sub CtrDomande_ApriFile(nomeFile As String) Handles CtrDomande.ApriFile

        ApriFileDaNome(nomeFile, True)

    End Sub

    ''' <summary>
    ''' The recent list's four actions each map to one private method, and every one of them handles
    ''' a missing file itself.
    ''' </summary>
    Private Sub CtrFile_ApriFile(nomeFile As String) Handles CtrFile.ApriFile

        ApriFileDaNome(nomeFile, False)

    End Sub

    Private Sub CtrFile_ApriPercorso(nomeFile As String) Handles CtrFile.ApriPercorso

        ApriPercorsoFile(nomeFile)

    End Sub

    Private Sub CtrFile_DuplicaFile(nomeFile As String) Handles CtrFile.DuplicaFile

        DuplicaFile(nomeFile)

    End Sub

    Private Sub CtrFile_EliminaFile(nomeFile As String) Handles CtrFile.EliminaFile

        EliminaFile(nomeFile)

    End Sub

End Class
