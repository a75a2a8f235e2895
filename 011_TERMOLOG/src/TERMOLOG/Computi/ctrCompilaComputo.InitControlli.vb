' Builds the estimate editor control: the constructor reads the project and estimate names, the
' funding caps and the login mode, then builds the child controls and the estimate grid. After
' that it requests a token and a company, ends the process if authentication failed, and only then
' loads the grouping elements. The CPM/Computi in Cloud choice made from the credentials decides
' the button images and tooltips. The grid layout set here, with 12 columns and columns 9–11
' optionally hidden, is what the column-width routine expects.
Imports System.ComponentModel
Imports System.IO
Imports LOGICAL_STR_TeamSystem.CPM
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Computi
Partial Public Class ctrCompilaComputo
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

    ''' <summary>
    ''' Read-only view of pTotale; nothing in this part assigns it.
    ''' </summary>
    Public ReadOnly Property Totale As Double
        Get
            Return pTotale
        End Get
    End Property

    Private WithEvents ctrVociListino1 As LOGICAL_Controlli.STR.ctrVociListino
    Private WithEvents grigliaComputi As GridControl
    Private WithEvents ctrImportaEsporta As ctrImportaEsporta
    Private WithEvents WorkerListini As BackgroundWorker
    Private WithEvents WorkerVoci As BackgroundWorker

    Dim pDisattivaCopiaLocale As Boolean = False

    ''' <summary>
    ''' Italian culture kept for formatting and parsing numbers in Italian style.
    ''' </summary>
    Private itIT As Globalization.CultureInfo = Globalization.CultureInfo.CreateSpecificCulture("it-IT")
    Private pModalitàCollettivo As Boolean = False
    Private pPrecaricamento As Boolean = False
    Private pRaggruppatori As String = ""
    Private pModalitàCreaDaWizard As Boolean = False
    Private usaCPM As Boolean = False
    Private menmonicAzienda As String = "AZ1"

    Private nomeListinoWizard As String = ""

    ''' <summary>
    ''' Maps each cap key to its value, filled from the massimali argument in the constructor.
    ''' </summary>
    Private dizMassimali As New Dictionary(Of String, Single)

    ' Gestione Intervento multiplo su MITE

    Dim cntKey As Integer = 0
    Dim miteLimitAmountID As New List(Of String)
    Dim miteUnitPrice As New List(Of Double)
    Dim miteUM As New List(Of String)
    Dim miteDesc As New List(Of String)
    Dim miteQtà As New List(Of String)
    Dim miteAttivo As Boolean = False
    ''' <summary>
    ''' Log file CiC.log inside the program's log folder.
    ''' </summary>
    Dim fileLog As String = Path.Combine(Strumenti.Programma.Folder_Log(), "CiC.log")

    Public Sub New(ByVal nomeProgetto As String, ByVal nomePreventivo As String, ByVal folderTemp As String, ByVal guidComputo As String, ByVal raggruppatori As String, ByVal massimali As String, ByVal miteAttivo As Boolean)
        ' With On Error Resume Next, any failing statement is skipped and construction continues,
        ' e.g. a massimali entry without "|" makes app(1) throw and that entry is silently
        ' dropped.
        On Error Resume Next

        ' This call is required by the designer.
        InitializeComponent()

        pNomeProgetto = System.IO.Path.GetFileNameWithoutExtension(nomeProgetto)
        pNomeProgettoCompleto = pNomeProgetto
        ' Names longer than 50 characters are cut to the first 50; pNomeProgettoCompleto keeps the
        ' untruncated name, and the message box is shown unless noUI.
        If pNomeProgetto.Length > 50 Then
            pNomeProgetto = pNomeProgetto.Substring(0, 50)
            If Not noUI Then
                MsgBox("Il codice del progetto non può contenere più di 50 caratteri ed è stato troncato: " & pNomeProgetto, MsgBoxStyle.Information, "Attenzione")
            End If
        End If

        ' "Scenario|Intervento" gives scenario "Scenario" and estimate "Intervento"; a name with
        ' no "|" or with two or more (e.g. "A|B|C") is taken whole as the estimate with an empty
        ' scenario.
        If nomePreventivo.Contains("|") AndAlso nomePreventivo.Split("|").Count = 2 Then
            pNomeScenario = nomePreventivo.Split("|")(0)
            pNomePreventivo = nomePreventivo.Split("|")(1)
        Else
            pNomeScenario = ""
            pNomePreventivo = nomePreventivo
        End If

        lblIntervento.Text = pNomePreventivo
        lblScenario.Text = "Preventivo per " & pNomeScenario

        pFolderTemp = folderTemp
        pGuidComputo = guidComputo
        ' An empty guid switches to collective mode, with the fixed key "COLLETTIVO" used as the
        ' guid.
        If guidComputo = "" Then
            pModalitàCollettivo = True
            pGuidComputo = "COLLETTIVO"
        End If
        pBASEURL = VisionCPM.getBaseURL()
        pRaggruppatori = raggruppatori

        ' Format is "key|value&key|value": "A|12.5&B|3" gives A=12.5 and B=3. For a repeated key
        ' the first value wins, and Val yields 0 for a non-numeric value.
        If massimali <> "" Then
            Dim tmp() As String = massimali.Split("&")
            For i As Integer = 0 To tmp.Count - 1
                Dim app As String() = tmp(i).Split("|")
                If Not dizMassimali.ContainsKey(app(0)) Then dizMassimali.Add(app(0), Val(app(1)))
            Next
        End If

        Me.miteAttivo = miteAttivo

        Dim numConc As Integer
        Dim utente As String
        Dim password As String
        Dim crea As Boolean
        ' usaCPM is passed here and is read by initControlli right after, so this call must come
        ' before it.
        LoginCloud.HelperLogin.LoginGetCredenziali(numConc, utente, password, usaCPM, crea)

        'Carica anche il tipo di login da utilizzare
        initControlli()
        richiediToken()
        richiediAzienda()

        'problema nell'autenticazione esco
        If IsNothing(t) OrElse t.HaErrore Then
            ' Terminates the whole process with exit code -4 when no token object exists or it
            ' reports an error, so the grouping steps below never run unauthenticated.
            System.Environment.Exit(-4)
        End If

        caricaElementiRaggruppatori()
        generaDefaultRaggruppatori()
    End Sub

    ''' <summary>
    ''' Creates the child controls in code and docks them into their panels, choosing button
    ''' resources and tooltips for CPM or Computi in Cloud according to usaCPM.
    ''' </summary>
    Private Sub initControlli()
        If usaCPM Then
            btnImportaDaCIC.Image = My.Resources.importa_da_CPM_2
            btnImportaDaCIC.HoverImage = My.Resources.importa_da_CPM_2_over
            btnImportaDaCIC.Tooltip = "Reimporta da CPM questo preventivo e le sue modifiche. Le voci di prezzo presenti per questo intervento verranno sostituite con quelle di CPM"
            btnSalvaSuCIC.Image = My.Resources.salva_su_CPM_2
            btnSalvaSuCIC.HoverImage = My.Resources.salva_su_CPM_2_over
            btnSalvaSuCIC.Tooltip = "Esporta e sincronizza il preventivo in CPM"

            btnApriCIC.Tooltip = "Scegli i tuoi listini in CPM"
        Else
            btnImportaDaCIC.Image = My.Resources.importa_da_CIC_2
            btnImportaDaCIC.HoverImage = My.Resources.importa_da_CIC_2_over
            btnImportaDaCIC.Tooltip = "Reimporta da CIC questo preventivo e le sue modifiche. Le voci di prezzo presenti per questo intervento verranno sostituite con quelle di Computi in Cloud"
            btnSalvaSuCIC.Image = My.Resources.salva_su_CIC_2
            btnSalvaSuCIC.HoverImage = My.Resources.salva_su_CIC_2_over
            btnSalvaSuCIC.Tooltip = "Esporta e sincronizza il preventivo in Computi in Cloud"

            btnApriCIC.Tooltip = "Scegli i tuoi listini in Computi in Cloud"
        End If

        ctrVociListino1 = New LOGICAL_Controlli.STR.ctrVociListino
        ctrVociListino1.Dock = DockStyle.Fill
        PanelListini.Controls.Add(ctrVociListino1)
        grigliaComputi = New GridControl
        ' The grid is configured before it is docked and added to PanelComputo.
        initGrigliaComputi()
        grigliaComputi.Dock = DockStyle.Fill
        PanelComputo.Controls.Add(grigliaComputi)
        ctrImportaEsporta = New ctrImportaEsporta

        ' Colora i pannelli superiori

        PanelSelezioneListino.BackColor = Color.FromArgb(238, 238, 238)
        txtRicerca.BackColor = Color.FromArgb(222, 242, 250)
        txtRicerca.DisabledBackColor = Color.FromArgb(222, 242, 250)

        txtRicerca.WatermarkImage = My.Resources.cerca

        abilitaDisabilitaBottoneSalva()

        BtnEspandi.Visible = True

        lblCaricamento.BorderStyle = BorderStyle.FixedSingle
        lblCaricamento.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Rebuilds the combo from Listini; each item shows the description and carries the price-list
    ''' object in Tag, so a selection can retrieve the object itself.
    ''' </summary>
    Private Sub mostraListiniInCombo()
        cmbListino.Items.Clear()
        For i As Integer = 0 To Listini.Count - 1
            Dim cmbItem As New DevComponents.DotNetBar.ComboBoxItem(Listini(i).Descrizione, Listini(i).Descrizione)
            cmbItem.Tag = Listini(i)
            cmbListino.Items.Add(cmbItem)
        Next
    End Sub

    ''' <summary>
    ''' Resets the grid to its header-only layout; pass nonNascondereColonne = True to keep columns
    ''' 9–11 visible.
    ''' </summary>
    Private Sub initGrigliaComputi(Optional nonNascondereColonne As Boolean = False)
        Griglia.initGriglia(grigliaComputi, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Griglia.PulisciGriglia(grigliaComputi)
        ' The left border goes on the first visible data column: column 1 when MITE is active,
        ' otherwise column 2, since column 1 is hidden then.
        grigliaComputi(0, If(miteAttivo, 1, 2)).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
        grigliaComputi.AlphaBlendSelectionColor = Color.FromArgb(222, 242, 250)
        grigliaComputi.EnterKeyBehavior = GridDirectionType.Down
        grigliaComputi.Properties.GridLineColor = Color.Silver
        grigliaComputi.Properties.FixedLinesColor = Color.Silver


        ' Image indices follow insertion order: 0 delete, 1 MITE on, 2 MITE off; cells that refer
        ' to these indices depend on this order.
        Dim imageList As New ImageList
        imageList.Images.Add(My.Resources.cancella)
        imageList.Images.Add(My.Resources.mite_on_24)
        imageList.Images.Add(My.Resources.mite_off_24)
        grigliaComputi.TableStyle.ImageList = imageList
        grigliaComputi.AllowDrop = True
        grigliaComputi.VScrollPixel = True
        grigliaComputi.HScrollPixel = True
        grigliaComputi.NumberedRowHeaders = False
        grigliaComputi.NumberedColHeaders = False
        grigliaComputi.ShowRowHeaders = False
        grigliaComputi.ListBoxSelectionMode = SelectionMode.One
        ' 12 data columns after the header column 0; RowCount 0 leaves only the header row.
        grigliaComputi.ColCount = 12
        grigliaComputi.RowCount = 0
        'A trainita - visualizzazione di intervento multiplo su MITE
        grigliaComputi.SetColHidden(1, 1, Not miteAttivo) 'nascondo colonna solo se non c'è mite attivo
        grigliaComputi(0, 1).Text = "Mite"
        grigliaComputi(0, 2).Text = "Listino"
        grigliaComputi(0, 3).Text = "Codice"
        grigliaComputi(0, 4).Text = "Descrizione"
        grigliaComputi(0, 5).Text = "U.M."
        grigliaComputi(0, 6).Text = "Prezzo"
        grigliaComputi(0, 7).Text = "Quantità"
        grigliaComputi(0, 8).Text = "IVA"
        grigliaComputi(0, 9).Text = "UNIT.IMM."
        grigliaComputi(0, 10).Text = "CATEGORIA"
        grigliaComputi(0, 11).Text = "INTERVENTO"
        Dim creaDefault As Boolean = True
        grigliaComputi(0, 12).Text = ">"
        ' Runs from 0 to ColCount inclusive, so the corner cell and all 12 headers get the same
        ' colours.
        For i As Integer = 0 To grigliaComputi.ColCount
            grigliaComputi(0, i).TextColor = Color.Silver
            grigliaComputi(0, i).BackColor = Color.FromArgb(222, 242, 250)
        Next

        ' Hides UNIT.IMM., CATEGORIA and INTERVENTO unless the caller asked to keep them.
        If Not nonNascondereColonne Then grigliaComputi.HideCols.SetRange(9, 11, True)
        cntKey = 0 ' cntKey non vine ciclicamente aggiornato il codice mite
    End Sub

    ''' <summary>
    ''' Gives fixed widths to every column except Descrizione, which takes whatever width is left.
    ''' </summary>
    Private Sub sistemaLarghezzaColonneGrigliaComputi()
        If IsNothing(grigliaComputi) Then Exit Sub
        grigliaComputi.ColWidths(1) = 40 'mite
        grigliaComputi.ColWidths(2) = 60 'listino
        grigliaComputi.ColWidths(3) = 60 'codice
        grigliaComputi.ColWidths(5) = 50 'UM
        grigliaComputi.ColWidths(6) = 65 'prezzo
        grigliaComputi.ColWidths(7) = 65 'quantità
        grigliaComputi.ColWidths(8) = 40
        grigliaComputi.ColWidths(9) = 130
        grigliaComputi.ColWidths(10) = 130
        grigliaComputi.ColWidths(11) = 130
        grigliaComputi.ColWidths(12) = 30 'RIMUOVI
        Dim app As Boolean() = grigliaComputi.HideCols.GetRange(9, 11)
        ' Only the hidden state of column 9 is read, and it decides whether the widths of all of
        ' columns 9–11 are counted.
        Dim AggiuntaNascoste As Integer = IIf(app(0), 0, grigliaComputi.ColWidths(9)) + IIf(app(0), 0, grigliaComputi.ColWidths(10)) + IIf(app(0), 0, grigliaComputi.ColWidths(11))
        ' Example: grid width 1000, fixed columns 40+60+60+50+65+65+40+30 = 410, columns 9–11
        ' hidden, no vertical scrollbar: Descrizione gets 590. With them shown it gets 590−390 =
        ' 200, minus the scrollbar width when one is present.
        grigliaComputi.ColWidths(4) = grigliaComputi.Width - grigliaComputi.ColWidths(1) - grigliaComputi.ColWidths(2) - grigliaComputi.ColWidths(3) _
                                          - grigliaComputi.ColWidths(5) - grigliaComputi.ColWidths(6) - grigliaComputi.ColWidths(7) - grigliaComputi.ColWidths(8) - grigliaComputi.ColWidths(12) - AggiuntaNascoste - _
                                        IIf(grigliaComputi.VScroll, SystemInformation.VerticalScrollBarWidth, 0)
    End Sub

End Class
End Namespace
