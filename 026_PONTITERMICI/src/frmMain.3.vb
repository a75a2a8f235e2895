' Main window of the thermal-bridge program: the constructor reads the command-line switches,
' starts a background load of the material tables and sets up the ribbon. The Shown handler then
' picks the work folder, opens or creates a drawing and, when a project file sits in that folder,
' copies its site data into the shared bridge object and recomputes its boundary temperatures.
' Closing asks IO_Chiudi first, then deletes the temporary folders it owns. Constructor and Shown
' share pNomeDB, FolderTemp and pAvviatoDaProgettistaOCertificatore, so the switches must be
' parsed in the constructor before Shown relies on them.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Strumenti
Imports System.IO

Imports System.Xml
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.DotNetBar
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Eyeshot.Entities

Imports BRALEREX.Viewer.clsFNImage
Imports System.Threading
Imports DevComponents.DotNetBar.Controls


Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Componenti"


    Private WithEvents ctrDisegno1 As Global.PONTITERMICI.ctrDisegno

    Private WithEvents ctrCalcolo1 As Global.PONTITERMICI.ctrCalcolo
    Private WithEvents ctrProgetto1 As Global.PONTITERMICI.ctrProgetto
    Private WithEvents BackgroundWorkerAbi As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Stays False until BackgroundWorkerAbi finishes loading both material tables, then becomes
    ''' True; it is not reset in the code shown here.
    ''' </summary>
    Private _DizionariStabili As Boolean
    Private Property DizionariStabili() As Boolean
        Get
            Return _DizionariStabili
        End Get
        Set(ByVal value As Boolean)
            _DizionariStabili = value
        End Set
    End Property

    Private WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip

    Private _DizioPulsanti As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
    Private Property DizioPulsanti() As Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Get
            Return _DizioPulsanti
        End Get
        Set(ByVal value As Dictionary(Of String, DevComponents.DotNetBar.ButtonItem))
            _DizioPulsanti = value
        End Set
    End Property

    Friend WithEvents BackgroundWorker2 As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Holds the value of a "guid=" switch, lower-cased; it stays empty when no such switch is
    ''' given.
    ''' </summary>
    Dim pGUIDPerControllo As String = ""
    ''' <summary>
    ''' Set by a "nomedb=" path ending in "relazione.rel" or by an "esterno" switch. It controls the
    ''' quick navigation buttons, the "temp_ponte_fem" subfolder and the cleanup done on close.
    ''' </summary>
    Dim pAvviatoDaProgettistaOCertificatore As Boolean
    Dim pVersioneDEMO As Boolean
    Dim pnomefilehelpfast As String = "help_ponti_disegno.pdf"

    Public ProgettoCorrente As clProgetto

    ''' <summary>
    ''' The setter copies each value into Globale.folderTemp, so assign through FolderTemp rather
    ''' than the field to keep both in step.
    ''' </summary>
    Private _FolderTemp As String
    Public Property FolderTemp() As String
        Get
            Return _FolderTemp
        End Get
        Set(ByVal value As String)
            _FolderTemp = value
            Globale.folderTemp = value
        End Set
    End Property

    ''' <summary>
    ''' Database path read by the background loader and by the climate lookup. It is fixed in the
    ''' constructor before the worker starts.
    ''' </summary>
    Dim pNomeDB As String


    Private _Modo As E_MODO
    Public Property Modo() As E_MODO
        Get
            Return _Modo
        End Get
        Set(ByVal value As E_MODO)
            _Modo = value
        End Set
    End Property

    Private _TabSelezionata As DevComponents.DotNetBar.RibbonTabItem
    Public Property TabSelezionata() As DevComponents.DotNetBar.RibbonTabItem
        Get
            Return _TabSelezionata
        End Get
        Set(ByVal value As DevComponents.DotNetBar.RibbonTabItem)
            _TabSelezionata = value
        End Set
    End Property


    Private _Modificato As Boolean
    Public Property Modificato() As Boolean
        Get
            Return _Modificato
        End Get
        Set(ByVal value As Boolean)
            _Modificato = value
        End Set
    End Property

#End Region

#Region "Entità"



#End Region

#Region "BackGroundWorker"

    ''' <summary>
    ''' Runs on a worker thread and passes the same database path to both loads, one after the
    ''' other.
    ''' </summary>
    Private Sub BackgroundWorkerAbi_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerAbi.DoWork
        Globale.opacheRetrieveFromDB(pNomeDB, Nothing)
        Globale.MaterialiRetrieveFromDB(pNomeDB, Nothing)
    End Sub

    Private Sub BackgroundWorkerAbi_RunWorkerCompleted(ByVal sender As System.Object, _
                                                 ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerAbi.RunWorkerCompleted

        DizionariStabili = True

    End Sub


#End Region


    ''' <summary>
    ''' With On Error Resume Next in effect, a failure in any later step of the constructor is
    ''' skipped silently and the form is still built.
    ''' </summary>
    Public Sub New()


        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        On Error Resume Next

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        DevComponents.DotNetBar.BarUtilities.UseTextRenderer = IIf(Programma.isWinXP(), False, True)
        panelEx1.Width = 700


        btnHelp.Image = My.Resources.Resources.help_16


        pGUIDPerControllo = ""
        ' Defaults to the program's database; a "nomedb=" switch can replace it. For example,
        ' "nomedb=C:\x\relazione.rel" gives Substring(7) = "C:\x\relazione.rel". A path that does
        ' not exist falls back to the default.
        pNomeDB = Programma.Nome_db()

        If My.Application.CommandLineArgs.Count > 0 Then
            For i = 0 To My.Application.CommandLineArgs.Count - 1
                If My.Application.CommandLineArgs.Item(i).ToLower.StartsWith("nomedb=") Then
                    pNomeDB = My.Application.CommandLineArgs.Item(i).Substring(7)
                    If Not File.Exists(pNomeDB) Then
                        pNomeDB = Programma.Nome_db()
                    End If
                    If pNomeDB.ToLower.EndsWith("relazione.rel") Then
                        pAvviatoDaProgettistaOCertificatore = True
                    End If
                End If
                If My.Application.CommandLineArgs.Item(i).ToLower.Equals("esterno") Then
                    pAvviatoDaProgettistaOCertificatore = True
                End If
                If My.Application.CommandLineArgs.Item(i).ToLower.StartsWith("guid=") Then
                    ' The whole switch is lower-cased before "guid=" is removed, so the stored
                    ' value is always lower case.
                    pGUIDPerControllo = My.Application.CommandLineArgs.Item(i).ToLower.Replace("guid=", "")
                End If
            Next
        End If
        btnQuick_Elenco.Visible = pAvviatoDaProgettistaOCertificatore
        btnQuick_Next.Visible = pAvviatoDaProgettistaOCertificatore
        btnQuick_Precedente.Visible = pAvviatoDaProgettistaOCertificatore
        ' The ribbon is 10 pixels shorter only when isLogical holds and the form was not launched
        ' externally.
        If Programma.isLogical() And Not pAvviatoDaProgettistaOCertificatore Then RibbonControl1.Height -= 10

        ' Started only after pNomeDB is final, because DoWork reads that field.
        BackgroundWorkerAbi = New System.ComponentModel.BackgroundWorker()
        BackgroundWorkerAbi.RunWorkerAsync()

        SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        SuperTooltip1.DefaultFont = New Font("segoe ui", 10)
        init_controllaPresenzaChiaveAllAvvio()

        init_Variables()
        init_Form()

#Region "Dimensioni"
        ' On screens narrower than 1400 pixels, these ribbon buttons lose their captions and show
        ' only their images.
        If My.Computer.Screen.WorkingArea.Width < 1400 Then

            Me.btnDisegno_Analizza.Text = ""
            Me.btnDisegno_Importa.Text = ""
            Me.btnDisegno_Multi.Text = ""
            Me.btnDisegno_Archivio.Text = ""
            Me.btnDisegno_SalvaImg.Text = ""
            Me.btnDisegno_Copia.Text = ""
            Me.btnDisegno_Incolla.Text = ""
            Me.btnRelazione_Filmato.Text = ""
            Me.btnDisegno_Ruota.Text = ""
            Me.btnDisegno_Specchia.Text = ""
            Me.btnDisegno_Trasla.Text = ""
        End If
#End Region

    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Errors are ignored from here on, so a failed load or open does not stop the remaining
        ' startup steps.
        On Error Resume Next
        Dim ProgettoCaricato As Boolean

        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".pntx")

        Interfaccia_CreaHelpSelfService()

        Me.BringToFront()
        ' The drawing control is hidden while the Disegno tab is forced and New_Load runs, then
        ' shown again.
        Me.ctrDisegno1.Stato = ctrDisegno.E_STATO.Rigenera

        Globale.nomeFilePontiTermici = ""
        Me.ctrDisegno1.Visible = False
        Me.TABDisegno.RaiseClick()    ' per forzare la tab Disegno
        Me.ctrDisegno1.New_Load()
        Me.ctrDisegno1.Visible = True
        windows.forms.application.doevents()
        pVersioneDEMO = False
        ' With no arguments at all, the else branch shows a message and ends the process.
        If My.Application.CommandLineArgs.Count > 0 Then
            Dim prima As String = My.Application.CommandLineArgs.Item(0)
            Select Case My.Application.CommandLineArgs.Count
                ' One argument means only a file was passed, so a fresh temporary folder is used.
                ' With two or more, the second argument is the folder, and an empty one falls back
                ' to a fresh temporary folder.
                Case 1
                    Me.FolderTemp = Programma.GetTempFolder()

                Case Else
                    Me.FolderTemp = My.Application.CommandLineArgs.Item(1)
                    If Me.FolderTemp = "" Then Me.FolderTemp = Programma.GetTempFolder()
                    Dim CurrFile As String = Path.Combine(FolderTemp, "ProgettoCorrente.xml")
                    ' The project is loaded only when ProgettoCorrente.xml is present, and
                    ' ProgettoCaricato gates the site-data copy further down.
                    If File.Exists(CurrFile) Then
                        ProgettoCorrente = New clProgetto(FolderTemp, False)
                        ProgettoCorrente.Carica()
                        Globale.ilPonte.Città.Nome = ProgettoCorrente.Comune
                        ProgettoCaricato = True

                    End If
            End Select

            ' External launches work in a "temp_ponte_fem" subfolder of the given folder. It is
            ' created if missing.
            If pAvviatoDaProgettistaOCertificatore Then
                Me.FolderTemp = Path.Combine(Me.FolderTemp, "temp_ponte_fem")
            End If
            If Not Directory.Exists(Me.FolderTemp) Then Directory.CreateDirectory(Me.FolderTemp)


            ' The pattern "*.pntx" as first argument, or a file that does not exist, opens a new
            ' empty drawing with the grid hidden; an existing path is opened.
            If prima.ToLower = "*.pntx" Then
                IO_Nuovo(False)
                Me.ctrDisegno1.ViewportLayout1.ActiveViewport.Grid.Visible = False
            Else
                If File.Exists(prima) Then
                    IO_Apri(prima, False, "")
                Else
                    IO_Nuovo(False)
                    Me.ctrDisegno1.ViewportLayout1.ActiveViewport.Grid.Visible = False

                End If
            End If
            If ProgettoCaricato Then


                Globale.ilPonte.Città.Indirizzo = ProgettoCorrente.Indirizzo
                Globale.ilPonte.Città.NCivico = ProgettoCorrente.NCivico
                Globale.ilPonte.Edificio = ProgettoCorrente.Descrizione
                ' The client is fetched only for a positive ID.
                If (ProgettoCorrente.IDCommittente > 0) Then
                    Globale.ilPonte.committente.RetrieveFromDbSqlce(ProgettoCorrente.IDCommittente, False)
                End If
                ' Climate data is refreshed only when the bridge's city is blank or differs from
                ' the project's municipality.
                If Globale.ilPonte.Città.Nome = "" OrElse Globale.ilPonte.Città.Nome <> ProgettoCorrente.Comune Then
                    Globale.ilPonte.Città.Nome = ProgettoCorrente.Comune
                    Dim ZnrTermoigrometrica As String = String.Empty
                    Dim IsZonaCritica As Boolean = False

                    Dim temp_esterna As Double


                    Dim zona As String = clProgetto.getComune(pNomeDB, ZnrTermoigrometrica, IsZonaCritica)
                    ' IsZonaCritica is passed on only for external launches; otherwise False is
                    ' passed. The outdoor temperature is then taken from temp_esterna.
                    PonteTermicoFEMHelper.AggiornaDatiClimatici(Globale.ilPonte, If(pAvviatoDaProgettistaOCertificatore, IsZonaCritica, False), temp_esterna)
                    Globale.ilPonte.TemperaturaEsterna = temp_esterna

                    ' tint stays -1 unless an interior boundary condition exists; with several,
                    ' the last one wins. Every exterior condition receives the new outdoor
                    ' temperature.
                    Dim tint As Double = -1
                    For i = 0 To Globale.ilPonte.condizioniAlContorno.Count - 1
                        Select Case Globale.ilPonte.condizioniAlContorno.Item(i).Posizione
                            Case E_POSIZIONE.Esterno
                                Globale.ilPonte.condizioniAlContorno.Item(i).Temperatura = temp_esterna
                            Case E_POSIZIONE.Interno
                                tint = Globale.ilPonte.condizioniAlContorno.Item(i).Temperatura
                        End Select

                    Next
                    ' The Znr temperature is recomputed only when the interior temperature is
                    ' above zero and TemperaturaZnrLocked is set.
                    If tint > 0 Then
                        If Globale.ilPonte.TemperaturaZnrLocked Then
                            ' calcola temperatura znr

                            Dim ghgb As Double
                            ' A value of AmbienteEsterno outside 0 to 10 leaves ghgb at 0, so the
                            ' Znr temperature equals tint.
                            Select Case Globale.ilPonte.AmbienteEsterno
                                Case 0
                                    ghgb = 0.4
                                Case 1
                                    ghgb = 0.5
                                Case 2
                                    ghgb = 0.6
                                Case 3
                                    ghgb = 0.8
                                Case 4
                                    ghgb = 0.5
                                Case 5
                                    ghgb = 0.8
                                Case 6
                                    ghgb = 1
                                Case 7
                                    ghgb = 0.9
                                Case 8
                                    ghgb = 0.7
                                Case 9
                                    ghgb = 0
                                Case 10
                                    ghgb = 1
                            End Select
                            ' Example: tint = 20, temp_esterna = -5, ghgb = 0.5 gives 20 - 25 *
                            ' 0.5 = 7.5, which is written to every Znr boundary condition.
                            Dim temp_esterna_znr As Double = tint - (tint - temp_esterna) * ghgb
                            ' tint NON deve venire modificata
                            Dim tempnrz As Double = temp_esterna_znr
                            For i = 0 To Globale.ilPonte.condizioniAlContorno.Count - 1
                                Select Case Globale.ilPonte.condizioniAlContorno.Item(i).Posizione
                                    Case E_POSIZIONE.Znr
                                        Globale.ilPonte.condizioniAlContorno.Item(i).Temperatura = tempnrz
                                End Select

                            Next

                        End If

                    End If
                End If

            End If
            ' Started only on the path where launch arguments exist, after the drawing has been
            ' opened or created.
            BackgroundWorker1.RunWorkerAsync()
            windows.forms.application.doevents()

            Me.BringToFront()
        Else
            MsgBox(My.Resources.Il_programma_non_è_stato_avvia, MsgBoxStyle.Information, My.Resources.Attenzione)
            End
        End If
        ' Outside trial mode, the demo flag is the opposite of the FEM licence check, and it is
        ' also stored in Programma.VersioneDEMO.
        If Not Programma.IsProva Then
            pVersioneDEMO = Not Abilitazione.AbilitatoPontiTermiciFEM(True)
            Programma.VersioneDEMO = pVersioneDEMO

        End If
        ToolStripStatusLabel1.Text = Programma.VersioneStatusBar("")

        Me.Modo_AggiornaCaption()
        Statistica.generaStatisticheAsync(Statistica.E_STATISTICA.TERMOLOG_PONTI_TERMICI_FEM, Abilitazione.EmailCliente(), Abilitazione.CodiceClienteStrong().ToString())

        Programma.ControllaTicket()

        ' The demo notice appears only outside trial mode, when the licence check above failed.
        If Not Programma.IsProva Then
            If Programma.VersioneDEMO Then
                Programma.MessaggioModuloDEMO(Abilitazione.E_BUNDLE.PONTI_FEM, Me, "scegli il modulo dalla piastrella 'Ponti termici' del main di BRALEREX")

            End If

        End If
    End Sub

#Region "Eventi form"


    Private Sub frmMAIN_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' If IO_Chiudi returns False, the close is cancelled and no folders are touched.
        If Not IO_Chiudi(False) Then
            e.Cancel = True
        Else
            Dim ContenutoTemp As String = Me.FolderTemp
            ' For external launches, the "anteprime" folder next to the work folder is deleted
            ' together with its contents.
            If pAvviatoDaProgettistaOCertificatore Then

                If ContenutoTemp.ToLower.EndsWith("temp_ponte_fem") Then
                    ContenutoTemp = Me.FolderTemp.Substring(0, ContenutoTemp.Length - cMinutiUpdateTicketRapidi)
                End If
                ContenutoTemp = System.IO.Path.Combine(ContenutoTemp, "anteprime")
                If Directory.Exists(ContenutoTemp) Then
                    Directory.Delete(ContenutoTemp, True)
                End If
            End If
            ' The work folder is deleted only when it lies under Folder_Temp2, whether it matched
            ' by the "temp_" prefix or by the "temp_ponte_fem" suffix. A "temp_ponte_fem" folder
            ' elsewhere is kept.
            If (Me.FolderTemp.ToLower <> "") AndAlso (Me.FolderTemp.ToLower.StartsWith(System.IO.Path.Combine(Programma.Folder_Temp2.ToLower, "temp_")) Or (Me.FolderTemp.ToLower.EndsWith("temp_ponte_fem"))) Then
                If System.IO.Directory.Exists(Me.FolderTemp.ToLower) Then
                    If (Me.FolderTemp.ToLower.StartsWith(Programma.Folder_Temp2.ToLower)) Then
                        Directory.Delete(Me.FolderTemp, True)
                    End If

                End If

            End If
            ' In trial mode with a full licence, the trial-closing login form runs before exit and
            ' may trigger an offer request.
            If Programma.IsProva AndAlso Not Programma.VersioneDEMO Then
                Err.Clear()

                Dim frmLogin1 As New WebServiceRalvaLin.frmLogin()
                frmLogin1.SettaProgramma(WebServiceRalvaLin.frmLogin._QualeProgramma.FronteDiStato)
                frmLogin1.Owner = Me
                frmLogin1.ChiudiProva(Abilitazione.CodiceClienteStrongAncheInTrial())
                If frmLogin1.RichiestaOfferta Then
                    Programma.OffertaTRIAL()
                End If
                frmLogin1.Dispose()


            End If

            ' Set explicitly to allow the close, because On Error Resume Next may have skipped
            ' earlier steps.
            e.Cancel = False

        End If

    End Sub

    Private Sub frmMAIN_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Detaches the recent-files handler so the control no longer calls back into the closed
        ' form.
        RemoveHandler ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile
    End Sub


#End Region

End Class
