' Lists the report documents generated in a working folder in a tree, one folder node per report
' category with the files found for it as children, and previews the selected file in a TX Text
' Control editor (.doc/.docx) or in a WebView2 browser (.pdf). Carica_Stampe_Esistenti, run by
' New_Load, picks which category builders to call from the mode flags and project settings. Each
' builder reuses the shared fields `files`, `n` and `nomeFile`. Category nodes carry an E_STAMPE
' value in Tag and file nodes carry a full path, and the code tells them apart everywhere with
' IsNumeric on Tag. The "…" buttons and menu items raise ChiediCompilazioneDocumento so the host
' can generate a document, and the host drives the progress panels through Init_ProgressBar and
' the Progress_* calls. WebView2 navigation goes through UrlQueued and isLoading: a URL asked for
' before the core is ready or during a load is queued, and only the last queued one is navigated.
Imports System.Data.Common
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports Syncfusion.XlsIO
Imports System.ComponentModel
Imports System.IO
Imports System.Security.Cryptography
Imports Syncfusion.GridHelperClasses.Windows
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports Termolog.Archivi
Imports TERMOLOG.Strumenti

Public Class ctrHOME_Stampa

    ''' <summary>
    ''' The integer values are stored in category node Tags and sent as text in
    ''' ChiediCompilazioneDocumento (e.g. "19" for APE_CONVENEVLARIX_POST), so renumbering changes
    ''' what the host receives. PROGETTO_ESTIVO_DETTAGLI has no tree node and is raised only from a
    ''' context menu item. NC is what TipoDocumentoSelezionato returns when nothing is selected.
    ''' </summary>
    Public Enum E_STAMPE
        NC = 0
        APE = 1
        AQE = 2
        REL = 3
        PROGETTO_INVERNALE = 4
        PROGETTO_ESTIVO = 5
        PROGETTO_ESTIVO_DETTAGLI = 6
        ANNUNCIO_IMMOBILIARE = 7
        DIAGNOSI = 8
        DIAGNOSI_DINAMICA = 9
        DIAGNOSI_CONSIP = 10
        ANALISI_DINAMICA = 11
        RELAZIONE_RILIEVO = 12
        RELAZIONE_ASSEVERAZIONE = 13
        SCHEDE_STRUTTURE = 14
        VERBALE_SOPRALLUOGO = 15
        DETTAGLI_CALCOLO = 16
        DETTAGLI_INVOLUCRO_E_PONTITERMICI = 17
        PONTI_FEM = 18
        APE_CONVENEVLARIX_POST = 19
        APE_CONVENEVLARIX_PRE = 20
        AQE_POST = 21
        SCHEMI_IDRAULICI = 22
        RELAZIONE_INTERVENTO = 23
        RELAZIONE_MODELLO_POST = 24
        PORTALEENEA = 25
        PORTALEENEA_DATI = 26
        PORTALEENEA_ISTRUZIONI = 27
        PORTALEENEA_ISTRUZIONI_1 = 28
        PORTALEENEA_ISTRUZIONI_2 = 29
        RELAZIONE_DINAMICA = 30
        RELAZIONE_SOLARE_TERMICO = 31
        RELAZIONE_SOLARE_FOTO = 32
    End Enum

#Region "Proprieta"
    ''' <summary>
    ''' When True, CreaNodo adds no "…" button cell, so categories cannot request compilation from
    ''' the tree. It is read while nodes are built, so it must be set before Carica_Stampe_Esistenti
    ''' runs.
    ''' </summary>
    Public Property NoComandi As Boolean

    ''' <summary>
    ''' The sender is a String holding the E_STAMPE number of the requested document, not the
    ''' control itself.
    ''' </summary>
    Public Event ChiediCompilazioneDocumento(sender As Object, e As EventArgs)
    ''' <summary>
    ''' The sender is the Tag of the selected node: a file path for a document node, an E_STAMPE
    ''' value for a category node.
    ''' </summary>
    Public Event ChiediModificaDocumento(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Filled by CompilaDocumento just before the compilation request: right of the documents panel
    ''' plus 5 px, at the button's Y offset below the panel title, so the host can place its UI next
    ''' to the clicked row.
    ''' </summary>
    Public Property Posizione As Point
    ''' <summary>
    ''' Path last passed to CaricaDocumento, whichever viewer showed it.
    ''' </summary>
    Public Property nomeFileCorrente As String = ""
    ''' <summary>
    ''' True while a PDF is shown in the WebView. Printing, saving and exporting check it because
    ''' those act on the text editor.
    ''' </summary>
    Public Property webViewVisibile As Boolean = False


    ''' <summary>
    ''' Folder that every builder scans or combines names with; set by New_Load.
    ''' </summary>
    Private Property FolderTemp As String = ""
    ''' <summary>
    ''' Text of the last main progress step, kept so Progress_Avanzamento2 can prefix sub-step text
    ''' with it.
    ''' </summary>
    Private Property pTesto As String
    ''' <summary>
    ''' Set from New_Load; selects the diagnosis branch of Carica_Stampe_Esistenti, which takes
    ''' priority over every other mode.
    ''' </summary>
    Private Property Diagnosi As Boolean = False
    ''' <summary>
    ''' Next free revision number for the diagnosis report, computed by DIAGNOSI_ENERGETICA and used
    ''' by GetNomeStampaDiagnosi.
    ''' </summary>
    Private Property DiagnosiRev As Integer = 0
    ''' <summary>
    ''' Set from New_Load; selects the dynamic diagnosis branch when Diagnosi is False.
    ''' </summary>
    Private Property DiagnosiDin As Boolean = False
    ''' <summary>
    ''' Next free revision shared by DIAGNOSI_DINAMICA and ANALISI_DINAMICA. They run in different
    ''' branches of Carica_Stampe_Esistenti, so in one load only one of them sets it.
    ''' </summary>
    Private Property DiagnosiDinRev As Integer = 0
    ''' <summary>
    ''' Next free revision for the Consip diagnosis, set by DIAGNOSI_CONSIP.
    ''' </summary>
    Private Property DiagnosiConsipRev As Integer = 0
    ''' <summary>
    ''' Current category node. Each builder overwrites it, then attaches its file nodes to it.
    ''' </summary>
    Private Property n As New DevComponents.AdvTree.Node
    ''' <summary>
    ''' Scratch path used by the builders while probing for files. NomePNG and the Load handler also
    ''' read it, so it holds whatever was written to it last.
    ''' </summary>
    Private Property nomeFile As String = ""
    ''' <summary>
    ''' Scratch list that each folder-scanning builder clears and refills before creating its nodes.
    ''' </summary>
    Private Property files As New List(Of String)
    ''' <summary>
    ''' One-character node names assigned in CreaNodo. The two solar report kinds reuse
    ''' NAME_RELAZIONE_DINAMICA, so Name does not identify a category uniquely; Tag does.
    ''' </summary>
    Const NAME_APE = "A"
    Const NAME_AQE = "B"
    Const NAME_REL = "C"
    Const NAME_PROGETTO_INVERNALE = "D"
    Const NAME_PROGETTO_ESTIVO = "E"
    Const NAME_ANNUNCIO_IMMOBILIARE = "F"
    Const NAME_DIAGNOSI = "G"
    Const NAME_DIAGNOSI_DIN = "H"
    Const NAME_ANALISI_DIN = "I"
    Const NAME_RELAZIONE_RILIEVO = "J"
    Const NAME_RELAZIONE_ASSEVERAZIONE = "K"
    Const NAME_SCHEDE_STRUTTURE = "L"
    Const NAME_VERBALE_SOPRALLUOGO = "M"
    Const NAME_DETTAGLI_CALCOLO = "N"
    Const NAME_DETTAGLI_INVOLUCRO_E_PONTITERMICI = "O"
    Const NAME_PONTI_FEM = "P"
    Const NAME_APE_CONVENEVLARIX = "Q"
    Const NAME_SCHEMI_IDRAULICI = "R"
    Const NAME_APE_CONVENEVLARIX_ANTE = "S"
    Const NAME_RELAZIONE_MODELLO_POST = "T"
    Const NAME_PORTALEENEA = "U"
    Const NAME_PORTALEENEA_DATI = "V"
    Const NAME_PORTALEENEA_ISTRUZIONI = "W"
    Const NAME_PORTALEENEA_ISTRUZIONI_1 = "X"
    Const NAME_PORTALEENEA_ISTRUZIONI_2 = "Y"
    Const NAME_RELAZIONE_INTERVENTO = "Z"
    Const NAME_RELAZIONE_DINAMICA = "£"
    Const NAME_DIAGNOSI_CONSIP = "$"
    Const NAME_AQE_POST = "&"

    ''' <summary>
    ''' A category node returns its own Tag. A file node returns its parent's, e.g. a file under the
    ''' AQE folder gives AQE (2). Nodes one level down that are themselves categories, like the two
    ''' children of PORTALEENEA_ISTRUZIONI, also report the parent value 27.
    ''' </summary>
    Public ReadOnly Property TipoDocumentoSelezionato As E_STAMPE
        Get
            If trv.SelectedNode Is Nothing Then Return E_STAMPE.NC
            If trv.SelectedNode.Parent Is Nothing Then Return CInt(trv.SelectedNode.Tag) Else Return CInt(trv.SelectedNode.Parent.Tag)
        End Get
    End Property

    ''' <summary>
    ''' The revision is zero-padded to three digits and the extension follows
    ''' Programma.StampaConEstensioneDOCX. With DiagnosiRev = 4 and DOCX on, the result is
    ''' FolderTemp\Diagnosi_energetica_REV004.docx. It is meaningful only after DIAGNOSI_ENERGETICA
    ''' has set DiagnosiRev.
    ''' </summary>
    Public ReadOnly Property GetNomeStampaDiagnosi As String
        Get
            Return Path.Combine(FolderTemp, String.Format("Diagnosi_energetica_REV{0}" & IIf(Programma.StampaConEstensioneDOCX, ".docx", ".doc"), DiagnosiRev.ToString("000")))
        End Get
    End Property

    ''' <summary>
    ''' Same scheme with DiagnosiDinRev. The lower-case "dinamica" here still matches the mixed-case
    ''' search pattern in DIAGNOSI_DINAMICA because Windows file name matching ignores case.
    ''' </summary>
    Public ReadOnly Property GetNomeStampaDiagnosiDinamica As String
        Get
            Return Path.Combine(FolderTemp, String.Format("Diagnosi_energetica_dinamica_REV{0}" & IIf(Programma.StampaConEstensioneDOCX, ".docx", ".doc"), DiagnosiDinRev.ToString("000")))
        End Get
    End Property
    ''' <summary>
    ''' Same scheme with DiagnosiConsipRev, which DIAGNOSI_CONSIP sets.
    ''' </summary>
    Public ReadOnly Property GetNomeStampaDiagnosiConsip As String
        Get
            Return Path.Combine(FolderTemp, String.Format("Diagnosi_Consip_REV{0}" & IIf(Programma.StampaConEstensioneDOCX, ".docx", ".doc"), DiagnosiConsipRev.ToString("000")))
        End Get
    End Property

    ''' <summary>
    ''' Uses DiagnosiDinRev, which ANALISI_DINAMICA sets from the existing
    ''' Analisi_energetica_dinamica_REV files in the default branch.
    ''' </summary>
    Public ReadOnly Property GetNomeStampaProgettoDinamico As String
        Get
            Return Path.Combine(FolderTemp, String.Format("Analisi_energetica_dinamica_REV{0}" & IIf(Programma.StampaConEstensioneDOCX, ".docx", ".doc"), DiagnosiDinRev.ToString("000")))
        End Get
    End Property


    ''' <summary>
    ''' Set by every TextControl change. It is reset after loading, saving, deleting, or leaving
    ''' edit mode, so the host can ask about unsaved edits only when it is True.
    ''' </summary>
    Public Property Modificato As Boolean

    ''' <summary>
    ''' Raised from the "mouseup" web message with the page coordinates.
    ''' </summary>
    Public Event WebViewMouseUp(sender As Object, e As MouseEventArgs)

    Public Event LoadCompleted As EventHandler
    ''' <summary>
    ''' Raised from the "selectionchanged" web message with its first two values.
    ''' </summary>
    Public Event ZoomChanged(sender As Object, min As Object, max As Object)
    Public Event Redrawn(sender As Object, params As Object)

    ''' <summary>
    ''' WebView2 user data folder for this instance, unique per call of dammiUDFWebWiew2 so
    ''' concurrent processes do not share a profile.
    ''' </summary>
    Private userDataFolder As String

#End Region

#Region "Public methods"

    ''' <summary>
    ''' On Error Resume Next lets every step run even if one control fails, so the editor is always
    ''' brought back as the visible viewer.
    ''' </summary>
    Public Sub Pulisci()
        On Error Resume Next
        trv.Nodes.Clear()

        TextControl1.Text = ""
        TextControl1.Refresh()
        TextControl1.Show()
        WebView21.Hide()
        webViewVisibile = False
    End Sub


    ''' <summary>
    ''' Must precede any use of the tree: it stores the folder and mode flags that
    ''' Carica_Stampe_Esistenti reads to choose which categories to build, and attaches the status,
    ''' ruler and button bars to the editor.
    ''' </summary>
    Public Sub New_Load(_FolderTemp As String, Optional isDiagnosi As Boolean = False, Optional isDinamico As Boolean = False)
        On Error Resume Next
        FolderTemp = _FolderTemp
        Diagnosi = isDiagnosi
        DiagnosiDin = isDinamico
        TextControl1.StatusBar = StatusBar1
        TextControl1.RulerBar = RulerBar1
        TextControl1.ButtonBar = ButtonBar1
        SplitContainer1.Dock = DockStyle.Fill
        Carica_Stampe_Esistenti()
        PanelProgress.Visible = False
        PanelProgressX.Visible = False
    End Sub

    ''' <summary>
    ''' Searches only the second level, where file nodes live, comparing displayed file names
    ''' without case. Selecting a node fires AfterNodeSelect, which loads the file, so this also
    ''' opens the document. With no match the selection stays Nothing.
    ''' </summary>
    Public Sub SelezionaDocumento(nomeFileOutputSenzaPath As String)
        On Error Resume Next
        trv.SelectedNode = Nothing
        For i As Integer = 0 To trv.Nodes.Count - 1
            If trv.Nodes(i).Nodes.Count > 0 Then
                For k As Integer = 0 To trv.Nodes(i).Nodes.Count - 1
                    If String.Equals(trv.Nodes(i).Nodes(k).Text, nomeFileOutputSenzaPath, StringComparison.CurrentCultureIgnoreCase) Then
                        trv.SelectedNode = trv.Nodes(i).Nodes(k)
                        trv.SelectedNode.EnsureVisible()
                        ' Leaves only the inner loop; the check after it stops the outer loop once
                        ' a node has been selected.
                        Exit For
                    End If
                Next
            End If
            If Not trv.SelectedNode Is Nothing Then Exit For
        Next
    End Sub

    ''' <summary>
    ''' Carica un documento da file in base all'estensione dello stesso
    ''' </summary>
    ''' <param name="nomeFileOutput"></param>
    Public Sub CaricaDocumento(nomeFileOutput As String)
        ' The extension picks the viewer: .docx loads as WordprocessingML, .pdf goes to the
        ' WebView through LoadURL, and anything else is read as a binary Word document, provided
        ' the file exists.
        On Error Resume Next
        ' Hides table grid lines so tables look as they would when printed.
        TextControl1.Tables.GridLines = False
        nomeFileCorrente = nomeFileOutput
        If nomeFileOutput.ToLower.EndsWith(".docx") Then
            TextControl1.Show()
            WebView21.Hide()
            webViewVisibile = False
            TextControl1.Load(nomeFileOutput, TXTextControl.StreamType.WordprocessingML)
        Else
            If nomeFileOutput.ToLower.EndsWith(".pdf") Then
                TextControl1.Hide()
                WebView21.Show()
                webViewVisibile = True
                ' A local path is handed to WebView2 as the address. If the core is not ready or
                ' another page is loading, LoadURL queues it instead.
                LoadURL(nomeFileOutput)
                WebView21.Focus()
            Else
                TextControl1.Show()
                WebView21.Hide()
                webViewVisibile = False
                If File.Exists(nomeFileOutput) Then
                    TextControl1.Load(nomeFileOutput, TXTextControl.StreamType.MSWord)
                End If
            End If
        End If
        ' Cleared after loading so that Changed events raised by the load itself do not mark the
        ' fresh document as edited.
        Modificato = False
    End Sub

#End Region

#Region "Carica stampe"

    ''' <summary>
    ''' Builds a category folder node whose Tag is the E_STAMPE value, which is how other code tells
    ''' category nodes from file nodes. Unless NoComandi is set, a second cell hosts a "…" button
    ''' carrying the same value as text. PROGETTO_ESTIVO's button opens ContextMenuStrip2 to choose
    ''' between report and details; every other button asks for compilation directly.
    ''' </summary>
    Private Function CreaNodo(ByVal tipo As E_STAMPE) As DevComponents.AdvTree.Node
        On Error Resume Next
        Dim n As New DevComponents.AdvTree.Node
        ' Tooltip text, set only for the few kinds that need an explanation; an empty value leaves
        ' the button without a tooltip.
        Dim info As String = ""
        Select Case tipo
            Case E_STAMPE.ANNUNCIO_IMMOBILIARE
                n.Name = NAME_ANNUNCIO_IMMOBILIARE
                n.Text = "Annunci immobiliari"
            Case E_STAMPE.APE
                n.Name = NAME_APE
                n.Text = "Attestati di prestazione energetica"
            Case E_STAMPE.AQE
                n.Name = NAME_AQE
                n.Text = "Attestati di qualificazione energetica"
            Case E_STAMPE.DIAGNOSI
                n.Name = NAME_DIAGNOSI
                n.Text = "Relazione di Diagnosi Energetica"
            Case E_STAMPE.PROGETTO_ESTIVO
                n.Name = NAME_PROGETTO_ESTIVO
                n.Text = "Relazione carichi termici estivi"
            Case E_STAMPE.PROGETTO_INVERNALE
                n.Name = NAME_PROGETTO_INVERNALE
                n.Text = "Relazione carichi termici invernali"
            Case E_STAMPE.REL
                n.Name = NAME_REL
                n.Text = "Relazione tecnica ex Legge 10"
            Case E_STAMPE.DIAGNOSI_DINAMICA
                n.Name = NAME_DIAGNOSI_DIN
                n.Text = "Relazione di Diagnosi dinamica"
            Case E_STAMPE.DIAGNOSI_CONSIP
                n.Name = NAME_DIAGNOSI_CONSIP
                n.Text = "Relazione di Diagnosi Consip"
            Case E_STAMPE.ANALISI_DINAMICA
                n.Name = NAME_ANALISI_DIN
                n.Text = "Relazione di Analisi dinamica"
            Case E_STAMPE.RELAZIONE_RILIEVO
                n.Name = NAME_RELAZIONE_RILIEVO
                n.Text = "Relazione di modello"
            Case E_STAMPE.RELAZIONE_ASSEVERAZIONE
                n.Name = NAME_RELAZIONE_ASSEVERAZIONE
                n.Text = "Relazione di asseverazione"
            Case E_STAMPE.SCHEDE_STRUTTURE
                n.Name = NAME_SCHEDE_STRUTTURE
                n.Text = "Schede strutture"
            Case E_STAMPE.VERBALE_SOPRALLUOGO
                n.Name = NAME_VERBALE_SOPRALLUOGO
                n.Text = "Verbali sopralluogo"
                info = "I tuoi verbali di sopralluogo"
            Case E_STAMPE.DETTAGLI_CALCOLO
                n.Name = NAME_DETTAGLI_CALCOLO
                n.Text = "Dettagli di calcolo"
            Case E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI
                n.Name = NAME_DETTAGLI_INVOLUCRO_E_PONTITERMICI
                n.Text = "Dettagli di involucro e ponti termici"
            Case E_STAMPE.PONTI_FEM
                n.Name = NAME_PONTI_FEM
                n.Text = "Ponti termici FEM"
                info = "Relazioni di calcolo dei ponti termici calcolati agli elementi finiti"
            Case E_STAMPE.APE_CONVENEVLARIX_POST
                n.Name = NAME_APE_CONVENEVLARIX
                n.Text = "APE convenevlarix Post intervento"
            Case E_STAMPE.APE_CONVENEVLARIX_PRE
                n.Name = NAME_APE_CONVENEVLARIX_ANTE
                n.Text = "APE convenevlarix Ante intervento"
            Case E_STAMPE.AQE_POST
                n.Name = NAME_AQE_POST
                n.Text = "AQE Post intervento"
            Case E_STAMPE.SCHEMI_IDRAULICI
                n.Name = NAME_SCHEMI_IDRAULICI
                n.Text = "Schemi idraulici"
            Case E_STAMPE.RELAZIONE_MODELLO_POST
                n.Name = NAME_RELAZIONE_MODELLO_POST
                n.Text = "Relazione di modello Post intervento"
            Case E_STAMPE.PORTALEENEA
                n.Name = NAME_PORTALEENEA
                n.Text = "Portale ENEA: link al portale"
            Case E_STAMPE.PORTALEENEA_DATI
                n.Name = NAME_PORTALEENEA_DATI
                n.Text = "Portale ENEA: dati di compilazione"
            Case E_STAMPE.PORTALEENEA_ISTRUZIONI
                n.Name = NAME_PORTALEENEA_ISTRUZIONI
                n.Text = "Portale ENEA: istruzioni"
            Case E_STAMPE.PORTALEENEA_ISTRUZIONI_1
                n.Name = NAME_PORTALEENEA_ISTRUZIONI_1
                n.Text = "Vademecum Superbonus"
            Case E_STAMPE.PORTALEENEA_ISTRUZIONI_2
                n.Name = NAME_PORTALEENEA_ISTRUZIONI_2
                n.Text = "Vademecum Ecobonus"
            Case E_STAMPE.RELAZIONE_INTERVENTO
                n.Name = NAME_RELAZIONE_INTERVENTO
                n.Text = "Relazione di intervento"
            Case E_STAMPE.RELAZIONE_DINAMICA
                n.Name = NAME_RELAZIONE_DINAMICA
                n.Text = "Relazione di calcolo"
            Case E_STAMPE.RELAZIONE_SOLARE_TERMICO
                n.Name = NAME_RELAZIONE_DINAMICA
                n.Text = "Relazione pannelli solari"
            Case E_STAMPE.RELAZIONE_SOLARE_FOTO
                n.Name = NAME_RELAZIONE_DINAMICA
                n.Text = "Relazione pannelli fotovoltaici"
        End Select
        ' Assigned after the Select so the enum value is kept even for kinds no Case handles.
        n.Tag = tipo
        n.Image = Archivi.My.Resources.Resources.Folder_16x16
        n.ImageExpanded = Archivi.My.Resources.Resources.FolderOpen_16x16_72
        n.Selectable = True
        n.Style = New DevComponents.DotNetBar.ElementStyle
        ' Each node gets its own copy of the tree font.
        n.Style.Font = CType(trv.Font.Clone, Font)
        If Not NoComandi Then
            ' The extra cell must exist before Cells(1) gets its hosted control. Its column is
            ' fixed at 30 px in Carica_Stampe_Esistenti, which fits the 20 px button.
            n.Cells.Add(New DevComponents.AdvTree.Cell(" "))
            Dim btn As New Button
            btn.Height = 24
            btn.Width = 20
            btn.Text = "…"
            btn.FlatStyle = FlatStyle.Flat
            btn.FlatAppearance.BorderColor = Color.White
            If info <> "" Then ToolTip1.SetToolTip(btn, info)
            n.Cells(1).HostedControl = btn
            ' Stored as number text, e.g. "14" for SCHEDE_STRUTTURE, so CompilaDocumento can pass
            ' it to the host unchanged.
            btn.Tag = CInt(tipo).ToString
            If tipo = E_STAMPE.PROGETTO_ESTIVO Then
                btn.ContextMenuStrip = ContextMenuStrip2
                AddHandler btn.Click, AddressOf MostraMenu
            Else
                AddHandler btn.Click, AddressOf CompilaDocumento
            End If
        End If
        Return n
    End Function

#End Region

    ''' <summary>
    ''' Opens the button's context menu at its right edge (x = button width, y = 0) so the menu
    ''' appears beside the row.
    ''' </summary>
    Private Sub MostraMenu(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim btn As Button = CType(sender, Button)
        Dim Posizione As New Point(btn.Width, 0)
        btn.ContextMenuStrip.Show(btn, Posizione)
    End Sub

    ''' <summary>
    ''' Refuses while RulerBar1 is visible, which is how AttivaEdit(True) marks edit mode, so a new
    ''' compilation cannot replace a document being edited. When called from the menu item the
    ''' sender is already the enum text rather than a Button.
    ''' </summary>
    Private Sub CompilaDocumento(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim btn As Button = CType(sender, Button)
        Posizione = New Point(Me.ExpandablePanelDocumenti.Width + 5, sender.bounds.Y + Me.ExpandablePanelDocumenti.TitleHeight)
        If RulerBar1.Visible Then
            MsgBox("Termina le modifiche al documento corrente prima di chiedere la compilazione di un altro", MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            ' The If picks the button's Tag for a click or the sender itself for a text sender, so
            ' the host always receives the enum number as a String.
            RaiseEvent ChiediCompilazioneDocumento(If(TypeOf sender Is Button, CType(sender, Button).Tag, sender).ToString, New EventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Builds a file node with the file name as text and the full path as Tag. The favourite check
    ''' uses the lower-cased name without folder or extension, e.g. C:\T\Relazione_rilievo_1.doc
    ''' checks "relazione_rilievo_1", so a .doc and a .pdf with the same base name share favourite
    ''' status.
    ''' </summary>
    Private Function CreaNodo(ByVal nomeFile As String) As DevComponents.AdvTree.Node
        On Error Resume Next
        Dim n As New DevComponents.AdvTree.Node
        n.Text = Path.GetFileName(nomeFile)
        n.Tag = nomeFile
        Dim sub_n As String = IO.Path.GetFileNameWithoutExtension(n.Tag)
        If ClGlobal.prog.DocPreferiti.Contains(sub_n.ToLower) Then
            n.Image = Archivi.My.Resources.Resources.FavoriteStar_16x16
        Else
            n.Image = Archivi.My.Resources.Resources.generica_TV
        End If
        Return n
    End Function

    ''' <summary>
    ''' For every unit it asks StampaGenerica for the .doc output name, then the .pdf name, keeping
    ''' only files that exist, so all Word files are listed before all PDFs. The building-wide
    ''' certificate is added only with centralised heating and more than one unit.
    ''' </summary>
    Private Sub ATTESTATO_DI_PRESTAZIONE_ENERGETICA()
        On Error Resume Next
        files.Clear()
        For Each unita As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_ACE_OUTPUT(frmTermolog.E_COSA_STAMPO.UI_Con_H_Centralizzato, unita.GUID))
            If File.Exists(nomeFile) Then
                files.Add(nomeFile)
            End If
        Next
        For Each unita As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomePDF_ACE_OUTPUT(frmTermolog.E_COSA_STAMPO.UI_Con_H_Centralizzato, unita.GUID))
            If File.Exists(nomeFile) Then
                files.Add(nomeFile)
            End If
        Next
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
            nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_ACE_OUTPUT(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, ""))
            If File.Exists(nomeFile) Then
                files.Add(nomeFile)
            End If
        End If
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
            nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomePDF_ACE_OUTPUT(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, ""))
            If File.Exists(nomeFile) Then
                files.Add(nomeFile)
            End If
        End If

        ' The category node is added even when no file exists, so its "…" button can still ask for
        ' the first compilation.
        n = CreaNodo(E_STAMPE.APE)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' The "SuperBonus_APE*" pattern also matches the ante-intervention files, so names containing
    ''' "_ante" (checked lower-cased) are skipped here and appear only under the ANTE node.
    ''' </summary>
    Private Sub ATTESTATO_DI_PRESTAZIONE_ENERGETICA_CONVENEVLARIX_POST()
        On Error Resume Next
        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, "SuperBonus_APE*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.APE_CONVENEVLARIX_POST)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            If files(i).ToLower.Contains("_ante") Then Continue For
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' Lists only ante-intervention files. Folder pattern matching ignores case, so "Superbonus"
    ''' matches the "SuperBonus" spelling too.
    ''' </summary>
    Private Sub ATTESTATO_DI_PRESTAZIONE_ENERGETICA_CONVENEVLARIX_ANTE()
        On Error Resume Next
        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, "Superbonus_APE_Ante*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.APE_CONVENEVLARIX_PRE)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' DIAGNOSI_ENERGETICA
    ''' </summary>
    Private Sub DIAGNOSI_ENERGETICA()
        ' Collects the unversioned report if present plus every REV file, then sets DiagnosiRev to
        ' one more than the highest revision found. With REV001 and REV003 present it becomes 4;
        ' with none it becomes 1.
        On Error Resume Next
        files.Clear()

        Dim fileName = Path.Combine(FolderTemp, "Diagnosi_energetica.doc")
        If File.Exists(Path.Combine(FolderTemp, fileName)) Then
            files.Add(fileName)
        End If
        Dim items As String() = Directory.GetFiles(FolderTemp, "Diagnosi_energetica_REV*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.DIAGNOSI)
        trv.Nodes.Add(n)
        DiagnosiRev = 0
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
            ' Reads the digits after the prefix. A name whose rest is not a number, or one shorter
            ' than the prefix, makes this line fail. On Error Resume Next then leaves rev at 0, so
            ' that file does not raise the maximum.
            Dim rev As Integer = CInt(Path.GetFileNameWithoutExtension(files(i)).Substring("Diagnosi_energetica_REV".Length))
            DiagnosiRev = Math.Max(DiagnosiRev, rev)
        Next
        ' Points to the next free number, not the latest existing one, so the next save does not
        ' overwrite a revision.
        DiagnosiRev += 1
    End Sub

    ''' <summary>
    ''' DIAGNOSI_DINAMICA
    ''' </summary>
    Private Sub DIAGNOSI_DINAMICA()
        ' Same revision scheme as DIAGNOSI_ENERGETICA, but for the dynamic diagnosis files, and
        ' without an unversioned base file.
        On Error Resume Next
        files.Clear()

        Dim items As String() = Directory.GetFiles(FolderTemp, "Diagnosi_energetica_Dinamica_REV*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.DIAGNOSI_DINAMICA)
        trv.Nodes.Add(n)
        DiagnosiDinRev = 0
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
            Dim rev As Integer = CInt(Path.GetFileNameWithoutExtension(files(i)).Substring("Diagnosi_energetica_Dinamica_REV".Length))
            DiagnosiDinRev = Math.Max(DiagnosiDinRev, rev)
        Next
        DiagnosiDinRev += 1
    End Sub

    ''' <summary>
    ''' DIAGNOSI_DINAMICA CONSIP
    ''' </summary>
    Private Sub DIAGNOSI_CONSIP()
        ' Same revision scheme applied to the Consip diagnosis files, producing DiagnosiConsipRev.
        On Error Resume Next
        files.Clear()

        Dim items As String() = Directory.GetFiles(FolderTemp, "Diagnosi_Consip_REV*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.DIAGNOSI_CONSIP)
        trv.Nodes.Add(n)
        DiagnosiConsipRev = 0
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
            Dim rev As Integer = CInt(Path.GetFileNameWithoutExtension(files(i)).Substring("Diagnosi_Consip_REV".Length))
            DiagnosiConsipRev = Math.Max(DiagnosiConsipRev, rev)
        Next
        DiagnosiConsipRev += 1
    End Sub

    ''' <summary>
    ''' Reuses DiagnosiDinRev, which GetNomeStampaProgettoDinamico reads. This builder runs only in
    ''' the default branch and DIAGNOSI_DINAMICA only in the dynamic diagnosis branch, so they never
    ''' overwrite each other in one load.
    ''' </summary>
    Private Sub ANALISI_DINAMICA()
        On Error Resume Next
        files.Clear()

        Dim items As String() = Directory.GetFiles(FolderTemp, "Analisi_energetica_dinamica_REV*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.ANALISI_DINAMICA)
        trv.Nodes.Add(n)
        DiagnosiDinRev = 0
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
            Dim rev As Integer = CInt(Path.GetFileNameWithoutExtension(files(i)).Substring("Analisi_energetica_dinamica_REV".Length))
            DiagnosiDinRev = Math.Max(DiagnosiDinRev, rev)
        Next
        DiagnosiDinRev += 1
    End Sub

    ''' <summary>
    ''' Like the certificates, it probes one Word file per unit plus a building-wide one only for
    ''' centralised heating with more than one unit. Only the .doc name is checked here.
    ''' </summary>
    Private Sub ANNUNCIO_IMMOBILIARE()
        On Error Resume Next
        files.Clear()
        For Each unita As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_Annuncio_Immobiliare_OUTPUT(frmTermolog.E_COSA_STAMPO.UI_Con_H_Centralizzato, unita.GUID, ClGlobal.edificio))
            If File.Exists(nomeFile) Then
                files.Add(nomeFile)
            End If
        Next
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
            nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_Annuncio_Immobiliare_OUTPUT(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, "", ClGlobal.edificio))
            If File.Exists(nomeFile) Then
                files.Add(nomeFile)
            End If
        End If
        n = CreaNodo(E_STAMPE.ANNUNCIO_IMMOBILIARE)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' Its children come from the project's selected schemes, not from a folder scan, and no
    ''' existence check is made before each node is created.
    ''' </summary>
    Private Sub SCHEMI_IDRAULICI()
        On Error Resume Next
        n = CreaNodo(E_STAMPE.SCHEMI_IDRAULICI)
        trv.Nodes.Add(n)
        For i As Integer = 0 To ClGlobal.prog.SchemiSelezionati.Count - 1
            Dim sub_n = CreaNodo(ClGlobal.prog.SchemiSelezionati(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' The unversioned report name comes from NomeDOC_RelazioneTecnica_OUTPUT(False). Revisions are
    ''' found with the name for True followed by "_REV*", and both are listed under one node.
    ''' </summary>
    Private Sub RELAZIONE_LEGGE_10()
        On Error Resume Next
        files.Clear()

        nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(False))
        If File.Exists(nomeFile) Then
            files.Add(nomeFile)
        End If
        Dim items As String() = Directory.GetFiles(FolderTemp, StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(True) & "_REV*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.REL)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' Same listing order and centralised-heating rule as ATTESTATO_DI_PRESTAZIONE_ENERGETICA,
    ''' using the qualification certificate names.
    ''' </summary>
    Private Sub ATTESTATO_DI_QUALIFICAZIONE_ENERGETICA()
        On Error Resume Next
        files.Clear()
        For Each unita As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_AQE_OUTPUT_Legge90(frmTermolog.E_COSA_STAMPO.UI_Con_H_Centralizzato, unita.GUID))
            If File.Exists(nomeFile) Then
                files.Add(nomeFile)
            End If
        Next
        For Each unita As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomePDF_AQE_OUTPUT_Legge90(frmTermolog.E_COSA_STAMPO.UI_Con_H_Centralizzato, unita.GUID))
            If File.Exists(nomeFile) Then
                files.Add(nomeFile)
            End If
        Next
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
            nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_AQE_OUTPUT_Legge90(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, ""))
            If File.Exists(nomeFile) Then
                files.Add(nomeFile)
            End If
        End If
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento And ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
            nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomePDF_AQE_OUTPUT_Legge90(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, ""))
            If File.Exists(nomeFile) Then
                files.Add(nomeFile)
            End If
        End If
        n = CreaNodo(E_STAMPE.AQE)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' Lists every file whose name starts with "SuperBonus_AQE", with any extension.
    ''' </summary>
    Private Sub ATTESTATO_DI_QUALIFICAZIONE_ENERGETICA_POST()
        On Error Resume Next
        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, "SuperBonus_AQE*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.AQE_POST)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' Built only when the project has a winter load calculation. The extension of the output name
    ''' is stripped to build the revision pattern, e.g. "X.doc" gives "X_REV*", so only revisions
    ''' are listed, not the base file.
    ''' </summary>
    Private Sub RELAZIONE_DI_PROGETTO_INVERNALE()
        On Error Resume Next
        If ClGlobal.prog.HO_CalcoloProgetto_Invernale Then
            files.Clear()
            nomeFile = StampaGenerica.NomeDOC_CalcoloProgettoInvernale_OUTPUT
            nomeFile = nomeFile.Substring(0, nomeFile.LastIndexOf("."))
            Dim items As String() = Directory.GetFiles(FolderTemp, nomeFile & "_REV*")
            files.AddRange(items)

            n = CreaNodo(E_STAMPE.PROGETTO_INVERNALE)
            trv.Nodes.Add(n)
            For i As Integer = 0 To files.Count - 1
                Dim sub_n = CreaNodo(files(i))
                n.Nodes.Add(sub_n)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Built only when a summer load calculation exists, and it lists the single fixed output file
    ''' with no revisions. Its button opens the choice menu set up in CreaNodo.
    ''' </summary>
    Private Sub RELAZIONE_DI_PROGETTO_ESTIVO()
        On Error Resume Next
        If ClGlobal.prog.HO_CalcoloProgetto_Estivo Then
            files.Clear()
            nomeFile = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_CalcoloProgettoEstivo_OUTPUT)
            If File.Exists(nomeFile) Then
                files.Add(nomeFile)
            End If
            n = CreaNodo(E_STAMPE.PROGETTO_ESTIVO)
            trv.Nodes.Add(n)
            For i As Integer = 0 To files.Count - 1
                Dim sub_n = CreaNodo(files(i))
                n.Nodes.Add(sub_n)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lists every file starting with "Relazione_energetica_dinamica", with any extension.
    ''' </summary>
    Private Sub RELAZIONE_CALCOLO_DINAMICO()
        On Error Resume Next
        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, "Relazione_energetica_dinamica*")
        files.AddRange(items)

        n = CreaNodo(E_STAMPE.RELAZIONE_DINAMICA)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' Prefix scan with no extension filter, so Word and PDF outputs of the same report both
    ''' appear.
    ''' </summary>
    Private Sub RELAZIONE_RILIEVO()
        On Error Resume Next
        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, "Relazione_rilievo*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.RELAZIONE_RILIEVO)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' Prefix scan for the solar thermal report files.
    ''' </summary>
    Private Sub RELAZIONE_SOLARE_TERMICO()
        On Error Resume Next
        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, "Relazione_SolareTermico*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.RELAZIONE_SOLARE_TERMICO)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub
    ''' <summary>
    ''' Prefix scan for the photovoltaic report files.
    ''' </summary>
    Private Sub RELAZIONE_SOLARE_FOTOVOLTAICO()
        On Error Resume Next
        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, "Relazione_SolareFotovoltaico*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.RELAZIONE_SOLARE_FOTO)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub
    ''' <summary>
    ''' Intervention reports are found by the "Stampa_ScenarioSB" prefix, one file per scenario
    ''' printed.
    ''' </summary>
    Private Sub RELAZIONE_INTERVENTO()
        On Error Resume Next
        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, "Stampa_ScenarioSB*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.RELAZIONE_INTERVENTO)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' Lists every file whose name begins with "Asseverazione_".
    ''' </summary>
    Private Sub RELAZIONE_ASSEVERAZIONE()
        On Error Resume Next
        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, "Asseverazione_*")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.RELAZIONE_ASSEVERAZIONE)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' The "*.doc" pattern also returns .docx files, because a three-letter extension in a
    ''' Directory.GetFiles pattern matches longer extensions that begin with it.
    ''' </summary>
    Private Sub SCHEDE_STRUTTURE()
        On Error Resume Next
        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, "StampaStrutture*.doc")
        files.AddRange(items)
        n = CreaNodo(E_STAMPE.SCHEDE_STRUTTURE)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' Lists Word files starting with the given prefix. For PONTI_FEM the combined report is moved
    ''' to the top. IndexOf needs an exact string match, which holds because GetFiles returns paths
    ''' built from FolderTemp with the same separator that Path.Combine uses.
    ''' </summary>
    Private Sub GENERICO(cosa As E_STAMPE, prefissoFile As String)
        On Error Resume Next
        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, String.Format("{0}*.doc", prefissoFile))
        files.AddRange(items)

        ' caso particolare!
        If cosa = E_STAMPE.PONTI_FEM Then
            Dim ix As Integer = files.IndexOf(Path.Combine(FolderTemp, "Relazione_ponte_termico complessiva.doc"))
            If ix <> -1 Then
                Dim filetosave As String = files(ix)
                files.RemoveAt(ix)
                files.Insert(0, filetosave)
            End If
        End If

        n = CreaNodo(cosa)
        trv.Nodes.Add(n)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub

    ''' <summary>
    ''' A bare category with no children; its "…" button is the only way to act on it.
    ''' </summary>
    Private Sub PORTALE_ENEA()
        On Error Resume Next
        n = CreaNodo(E_STAMPE.PORTALEENEA)
        trv.Nodes.Add(n)
    End Sub
    ''' <summary>
    ''' The pattern is an exact file name, so at most one child is listed. The node is created
    ''' first, so it appears even when the file is missing.
    ''' </summary>
    Private Sub PORTALE_ENEA_DATI()
        On Error Resume Next
        n = CreaNodo(E_STAMPE.PORTALEENEA_DATI)
        trv.Nodes.Add(n)

        files.Clear()
        Dim items As String() = Directory.GetFiles(FolderTemp, "Stampa_asseverazione_ENEA.docx")
        files.AddRange(items)
        For i As Integer = 0 To files.Count - 1
            Dim sub_n = CreaNodo(files(i))
            n.Nodes.Add(sub_n)
        Next
    End Sub
    ''' <summary>
    ''' Both children are category nodes with enum Tags 28 and 29, not files. Selecting one
    ''' therefore sets the compile menu tag, and each gets its own "…" button.
    ''' </summary>
    Private Sub PORTALE_ENEA_ISTRUZIONI()
        On Error Resume Next
        n = CreaNodo(E_STAMPE.PORTALEENEA_ISTRUZIONI)
        trv.Nodes.Add(n)

        Dim sub_n = CreaNodo(E_STAMPE.PORTALEENEA_ISTRUZIONI_1)
        n.Nodes.Add(sub_n)
        sub_n = CreaNodo(E_STAMPE.PORTALEENEA_ISTRUZIONI_2)
        n.Nodes.Add(sub_n)

    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree between BeginUpdate and EndUpdate. The first true condition picks
    ''' the set of categories: Diagnosi, then DiagnosiDin, then the Consip flag, then SuperBonus,
    ''' then SoloBonusFiscali, then the default. Within a branch, the call order is the order the
    ''' categories appear in.
    ''' </summary>
    Public Sub Carica_Stampe_Esistenti()
        On Error Resume Next

        trv.BeginUpdate()

        trv.Nodes.Clear()

        ' The button column is fixed at 30 px and the name column takes the rest, minus the
        ' scrollbar width and 1 px, to avoid horizontal scrolling. With a 300 px tree and a 17 px
        ' scrollbar that gives 252 px.
        trv.Columns(1).Width.Absolute = 30
        trv.Columns(0).Width.Absolute = trv.Width - trv.Columns(1).Width.Absolute - SystemInformation.VerticalScrollBarWidth - 1

        If Diagnosi Then
            DIAGNOSI_ENERGETICA()
            SCHEDE_STRUTTURE()
            GENERICO(E_STAMPE.PONTI_FEM, "Relazione_ponte_termico")
            GENERICO(E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI, "allegatoisolamento")

        ElseIf DiagnosiDin Then
            DIAGNOSI_DINAMICA()
            RELAZIONE_CALCOLO_DINAMICO()
            SCHEDE_STRUTTURE()
            GENERICO(E_STAMPE.PONTI_FEM, "Relazione_ponte_termico")
            GENERICO(E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI, "allegatoisolamento")

        ElseIf ClGlobal.prog.isDiagnosiCONSIP Then
            DIAGNOSI_CONSIP()
            SCHEDE_STRUTTURE()
            GENERICO(E_STAMPE.PONTI_FEM, "Relazione_ponte_termico")
            GENERICO(E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI, "allegatoisolamento")

        ElseIf ClGlobal.prog.SuperBonus Then
            If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                ATTESTATO_DI_PRESTAZIONE_ENERGETICA_CONVENEVLARIX_POST()
                RELAZIONE_LEGGE_10()
                ATTESTATO_DI_QUALIFICAZIONE_ENERGETICA_POST()
                SCHEDE_STRUTTURE()
                GENERICO(E_STAMPE.PONTI_FEM, "Relazione_ponte_termico")
                RELAZIONE_SOLARE_TERMICO()
                RELAZIONE_SOLARE_FOTOVOLTAICO()
                GENERICO(E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI, "allegatoisolamento")
                RELAZIONE_RILIEVO()
                GENERICO(E_STAMPE.DETTAGLI_CALCOLO, "Relazione_Calcolo_Dettagli")
                RELAZIONE_DI_PROGETTO_INVERNALE()
                RELAZIONE_DI_PROGETTO_ESTIVO()
                SCHEMI_IDRAULICI()
                RELAZIONE_ASSEVERAZIONE()
            Else
                ATTESTATO_DI_PRESTAZIONE_ENERGETICA_CONVENEVLARIX_ANTE()
                ATTESTATO_DI_PRESTAZIONE_ENERGETICA_CONVENEVLARIX_POST()
                RELAZIONE_LEGGE_10()
                ATTESTATO_DI_QUALIFICAZIONE_ENERGETICA_POST()
                SCHEDE_STRUTTURE()
                GENERICO(E_STAMPE.PONTI_FEM, "Relazione_ponte_termico")
                RELAZIONE_SOLARE_TERMICO()
                RELAZIONE_SOLARE_FOTOVOLTAICO()
                GENERICO(E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI, "allegatoisolamento")
                RELAZIONE_INTERVENTO()
                RELAZIONE_RILIEVO()
                GENERICO(E_STAMPE.DETTAGLI_CALCOLO, "Relazione_Calcolo_Dettagli")
                SCHEMI_IDRAULICI()
                PORTALE_ENEA()
                PORTALE_ENEA_DATI()
                PORTALE_ENEA_ISTRUZIONI()
                RELAZIONE_ASSEVERAZIONE()
            End If

        ElseIf ClGlobal.prog.SoloBonusFiscali Then
            RELAZIONE_LEGGE_10()
            GENERICO(E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI, "allegatoisolamento")
            SCHEDE_STRUTTURE()
            GENERICO(E_STAMPE.PONTI_FEM, "Relazione_ponte_termico")
        Else
            If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                RELAZIONE_LEGGE_10()
                GENERICO(E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI, "allegatoisolamento")
                SCHEDE_STRUTTURE()
                GENERICO(E_STAMPE.PONTI_FEM, "Relazione_ponte_termico")
                RELAZIONE_SOLARE_TERMICO()
                RELAZIONE_SOLARE_FOTOVOLTAICO()
                GENERICO(E_STAMPE.DETTAGLI_CALCOLO, "Relazione_Calcolo_Dettagli")
                RELAZIONE_DI_PROGETTO_INVERNALE()
                RELAZIONE_DI_PROGETTO_ESTIVO()
                ANALISI_DINAMICA()
                RELAZIONE_RILIEVO()
                SCHEMI_IDRAULICI()
                ATTESTATO_DI_PRESTAZIONE_ENERGETICA()
                ATTESTATO_DI_QUALIFICAZIONE_ENERGETICA()
                ' In this branch the asseverazione category is added only when the licence's
                ' client code equals this exact value.
                If Abilitazione.CodiceCliente = 61375 Then
                    RELAZIONE_ASSEVERAZIONE()
                End If
            Else
                ATTESTATO_DI_PRESTAZIONE_ENERGETICA()
                ATTESTATO_DI_QUALIFICAZIONE_ENERGETICA()
                ANNUNCIO_IMMOBILIARE()
                RELAZIONE_RILIEVO()
                SCHEDE_STRUTTURE()
                GENERICO(E_STAMPE.PONTI_FEM, "Relazione_ponte_termico")
                RELAZIONE_SOLARE_TERMICO()
                RELAZIONE_SOLARE_FOTOVOLTAICO()
                GENERICO(E_STAMPE.DETTAGLI_CALCOLO, "Relazione_Calcolo_Dettagli")
                GENERICO(E_STAMPE.VERBALE_SOPRALLUOGO, "Verbale sopralluogo")
            End If
        End If

        trv.BackgroundStyle.Border = eStyleBorderType.None
        trv.ExpandBorderColor = Color.White

        ' Only categories with at least one file are expanded; empty ones stay collapsed.
        For i As Integer = 0 To trv.Nodes.Count - 1
            If trv.Nodes(i).Nodes.Count > 0 Then
                trv.Nodes(i).Expand()
            End If
        Next
        trv.EndUpdate()

        TextControl1.BorderStyle = TXTextControl.BorderStyle.Simple
    End Sub

    ''' <summary>
    ''' Each call flips the panel's visibility, so the host calls it once to show the panel and once
    ''' more to hide it. The 300 px bar is centred, e.g. on an 800×600 panel with a 23 px bar, Left
    ''' = 250 and Top = 288.5, stored as 288. The second bar, the label and the image are stacked 5
    ''' px apart around it.
    ''' </summary>
    Public Sub Init_ProgressBar()
        On Error Resume Next
        PanelProgress.Visible = Not PanelProgress.Visible
        ProgressBar2.Visible = False
        ProgressBar2.Value = 0
        ProgressBar1.Width = 300
        ProgressBar1.Left = PanelProgress.Width / 2 - ProgressBar1.Width / 2
        ProgressBar1.Top = PanelProgress.Height / 2 - ProgressBar1.Height / 2
        ProgressBar1.Value = 0
        ProgressBar2.Width = 300
        ProgressBar2.Left = PanelProgress.Width / 2 - ProgressBar2.Width / 2
        ProgressBar2.Top = ProgressBar1.Top + ProgressBar2.Height + 5
        Label1.Top = ProgressBar1.Top - Label1.Height - 5
        Label1.Left = 0
        Label1.Width = PanelProgress.Width
        Label1.Text = My.Resources.Preparazione_stampa_in_corso
        pctImmagine.Left = PanelProgress.Width / 2 - pctImmagine.Width / 2
        pctImmagine.Top = Label1.Top - pctImmagine.Height - 5
        pctImmagine.Visible = True
        ' Lets the panel repaint before the synchronous print work that follows blocks the UI
        ' thread.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Toggles the alternative panel the same way, but centres and shows its single bar straight
    ''' away.
    ''' </summary>
    Public Sub Init_ProgressBarX()
        On Error Resume Next
        PanelProgressX.Visible = Not PanelProgressX.Visible
        ProgressBarX1.Visible = False
        ProgressBarX1.Value = 0
        ProgressBarX1.Width = 300
        ProgressBarX1.Left = PanelProgressX.Width / 2 - ProgressBarX1.Width / 2
        ProgressBarX1.Top = PanelProgressX.Height / 2 - ProgressBarX1.Height / 2
        ProgressBarX1.Value = 0
        lblProgressX.Top = ProgressBarX1.Top - lblProgressX.Height - 5
        lblProgressX.Left = 0
        lblProgressX.Width = PanelProgressX.Width
        lblProgressX.Text = My.Resources.Preparazione_stampa_in_corso
        ProgressBarX1.Visible = True
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The increment is not bounded. If Value already equals Maximum it raises, On Error Resume
    ''' Next skips it, and the label text is still updated.
    ''' </summary>
    Public Sub Progress_Avanzamento(testo As String)
        On Error Resume Next
        ProgressBar1.Value += 1
        Label1.Text = testo
        pTesto = testo
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Call before each series of main steps: it sets the range and resets and hides the sub-step
    ''' bar, which Progress_Avanzamento2 shows again on demand.
    ''' </summary>
    Public Sub Progress_Maximum(massimo As Integer)
        On Error Resume Next
        ProgressBar1.Maximum = massimo
        ProgressBar1.Value = 0
        ProgressBar2.Value = 0
        ProgressBar2.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the sub-step bar on first use and stops at its maximum. The label combines both
    ''' levels, e.g. pTesto "Calcolo" and testo "Pareti" give "Calcolo: pareti".
    ''' </summary>
    Public Sub Progress_Avanzamento2(testo As String)
        On Error Resume Next
        If Not ProgressBar2.Visible Then
            ProgressBar2.Visible = True
        End If
        If ProgressBar2.Value < ProgressBar2.Maximum Then ProgressBar2.Value += 1
        Label1.Text = pTesto & ": " & testo.ToLower
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sets the sub-step range and restarts it from zero without changing visibility.
    ''' </summary>
    Public Sub Progress_Maximum2(massimo As Integer)
        On Error Resume Next
        ProgressBar2.Maximum = massimo
        ProgressBar2.Value = 0
    End Sub
    ''' <summary>
    ''' EliminaFileSelezionato
    ''' </summary>
    Public Sub EliminaFileSelezionato()
        ' With one node selected, only an existing file is deleted after confirmation; category
        ' nodes have a numeric Tag, fail File.Exists and are ignored. With several nodes selected,
        ' all existing files go after a single confirmation and the tree is rebuilt.
        On Error Resume Next
        If trv.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_documento_da_elim, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        Dim ris_n As DevComponents.AdvTree.Node = trv.SelectedNode
        Dim fileName As String = ris_n.Tag
        If trv.SelectedNodes.Count = 1 Then
            If File.Exists(fileName) Then
                If MsgBox(My.Resources.Elimino_il_documento_seleziona, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                    Exit Sub
                End If
                ' The editor is emptied before the file is deleted, so the preview never shows a
                ' document that is gone.
                TextControl1.Text = ""
                System.IO.File.Delete(fileName)
                ' Under On Error Resume Next a failed delete does not stop the method, so this
                ' recheck keeps the node when the file survived.
                If File.Exists(fileName) Then Exit Sub
                ris_n.Remove()
                Modificato = False
            End If
        Else
            If MsgBox("Elimino i documenti selezionati?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                Exit Sub
            End If
            TextControl1.Text = ""
            For Each nodo As DevComponents.AdvTree.Node In trv.SelectedNodes
                fileName = nodo.Tag
                If File.Exists(fileName) Then
                    System.IO.File.Delete(fileName)
                End If
            Next
            ' Rebuilt from the folder rather than removing nodes one by one, which also refreshes
            ' the revision counters.
            Carica_Stampe_Esistenti()
            Modificato = False
        End If
    End Sub
    ''' <summary>
    ''' StampaDocumento
    ''' </summary>
    Public Sub StampaDocumento()
        On Error Resume Next
        ' PDFs shown in the WebView are not printed here; only the text editor is.
        If webViewVisibile Then Return
        ' The print job name is the selected file's name without extension, or a fixed title when
        ' a category or nothing is selected.
        Dim nome As String = My.Resources.Stampa1 & "TERMOLOG"
        If trv.SelectedNode IsNot Nothing Then
            If Not IsNumeric(trv.SelectedNode.Tag) Then
                nome = Path.GetFileNameWithoutExtension(trv.SelectedNode.Tag)
            End If
        End If
        TextControl1.Print(nome)
    End Sub
    ''' <summary>
    ''' SalvaDocumento
    ''' </summary>
    ''' <param name="nome"></param>
    ''' <returns></returns>
    Public Function SalvaDocumento(Optional nome As String = "") As String
        ' Blocked in the trial edition when Programma.NGP is 10 or less; the same gate appears in
        ' export and edit mode. If the user cancels the dialog, the function ends without a Return
        ' and gives Nothing.
        On Error Resume Next
        If Programma.IsProva And Programma.NGP <= 10 Then
            MsgBox(My.Resources.La_stampa_non_è_attiva_nella_v0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return ""
        End If

        If webViewVisibile Then
            Dim fileNameSource = WebView21.CoreWebView2.Source
            Dim fileNameDecoded As String = System.Web.HttpUtility.UrlDecode(fileNameSource)
            fileNameSource = fileNameDecoded.Replace("file:///", "")
            Dim SaveDialog As New SaveFileDialog
            SaveDialog.FileName = Path.GetFileName(fileNameSource)
            If SaveDialog.ShowDialog() = DialogResult.OK Then
                File.Copy(fileNameSource, SaveDialog.FileName, True)
            End If
            Modificato = False
            ' In the PDF case the passed name is returned whether or not the copy was made.
            Return nome
        Else
            If nome = "" Then
                Using SaveDialog As New SaveFileDialog
                    ' The proposed name is the selected file's name, or a generic name with the
                    ' editor's default extension when a category or nothing is selected.
                    Dim nomeFileSalvato = My.Resources.Stampa1 & GestoreTxtControl.puntoESTENSIONE_DOC
                    If trv.SelectedNode IsNot Nothing Then
                        If Not IsNumeric(trv.SelectedNode.Tag) Then
                            nomeFileSalvato = Path.GetFileName(trv.SelectedNode.Tag)
                        End If
                    End If
                    SaveDialog.FileName = nomeFileSalvato
                    SaveDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                    Dim filtro As String = ""
                    If Programma.StampaConEstensioneDOCX Then
                        filtro = My.Resources.Documento_compatibile_con_Word
                    Else
                        filtro = My.Resources.Documento_compatibile_con_Word0
                    End If
                    SaveDialog.Filter = filtro
                    If SaveDialog.ShowDialog() = DialogResult.OK Then
                        GestoreTxtControl.SalvaFile(TextControl1, SaveDialog.FileName)
                        Modificato = False
                        Return SaveDialog.FileName
                    End If
                End Using
            Else
                ' With a name given, it saves without any dialog and returns that same name.
                GestoreTxtControl.SalvaFile(TextControl1, nome)
                Modificato = False
                Return nome
            End If
        End If

    End Function
    ''' <summary>
    ''' EsportaDocumento
    ''' </summary>
    ''' <param name="nome"></param>
    Public Sub EsportaDocumento(Optional nome As String = "")
        ' Only the text editor content can be exported; the PDF view is refused. The proposed name
        ' keeps the selected file's base name with ".pdf", e.g. "Relazione_rilievo.doc" becomes
        ' "Relazione_rilievo.pdf".
        On Error Resume Next
        If Programma.IsProva And Programma.NGP <= 10 Then
            MsgBox(My.Resources.La_stampa_non_è_attiva_nella_v0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        If webViewVisibile Then
            MsgBox("Documento non esportabile", MsgBoxStyle.Information, My.Resources.Attenzione)
            Return
        Else
            If nome <> "" Then
                GestoreTxtControl.SalvaFile(TextControl1, nome)
            Else
                Using SaveDialog As New SaveFileDialog
                    Dim nomeFileSalvato = My.Resources.Stampa1 & GestoreTxtControl.puntoESTENSIONE_DOC
                    If trv.SelectedNode IsNot Nothing Then
                        If Not IsNumeric(trv.SelectedNode.Tag) Then
                            nomeFileSalvato = Path.GetFileName(trv.SelectedNode.Tag)
                        End If
                    End If
                    ' Only the last extension is replaced, so a name without a dot simply gets
                    ' ".pdf" appended.
                    If nomeFileSalvato <> "" AndAlso Not nomeFileSalvato.ToLower.EndsWith(".pdf") Then
                        If nomeFileSalvato.Contains(".") Then
                            nomeFileSalvato = nomeFileSalvato.Substring(0, nomeFileSalvato.LastIndexOf("."))
                        End If
                        nomeFileSalvato = nomeFileSalvato & ".pdf"
                    End If

                    SaveDialog.FileName = nomeFileSalvato
                    SaveDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                    SaveDialog.Filter = "Formato PDF (*.pdf)|*.pdf"
                    If SaveDialog.ShowDialog() = DialogResult.OK Then
                        GestoreTxtControl.SalvaFile(TextControl1, SaveDialog.FileName)
                    End If
                End Using
            End If
        End If

    End Sub

    Private Sub trv_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles trv.AfterNodeSelect
        ' A category node only stores its enum value for the compile menu item. A file node whose
        ' path exists is loaded and, in the trial edition, locked read-only. Otherwise the Tag is
        ' read as an index into the editor's document targets and the view scrolls to that target.
        On Error Resume Next
        If e.Node Is Nothing Then Return
        If IsNumeric(e.Node.Tag) Then
            CompilaDocumentoToolStripMenuItem.Tag = e.Node.Tag
        Else
            Dim fileName As String = e.Node.Tag
            If File.Exists(fileName) Then
                ' Emptied before loading so that, if the load fails and is skipped, the previous
                ' document is not left on screen.
                TextControl1.Text = ""
                CaricaDocumento(fileName)
                If Programma.IsProva And Programma.NGP <= 10 Then
                    TextControl1.EditMode = TXTextControl.EditMode.ReadOnly
                End If
                SettaTooltip()
            Else
                TextControl1.DocumentTargets(CInt(e.Node.Tag)).ScrollTo()
            End If
        End If
    End Sub

    Private Sub TextControl1_Changed(sender As Object, e As EventArgs) Handles TextControl1.Changed
        ' Any edit, including ones made by code, marks the document as changed until the next
        ' load, save or end of editing.
        Modificato = True

    End Sub


    Private Sub DettagliDiCalcoloToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DettagliDiCalcoloToolStripMenuItem.Click
        ' Sends the summer-load details value (6), not PROGETTO_ESTIVO, so the host produces the
        ' details document.
        RaiseEvent ChiediCompilazioneDocumento(CInt(E_STAMPE.PROGETTO_ESTIVO_DETTAGLI).ToString, New EventArgs)
    End Sub

    Private Sub RelazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RelazioneToolStripMenuItem.Click
        ' Sends PROGETTO_ESTIVO (5) for the summer load report itself.
        RaiseEvent ChiediCompilazioneDocumento(CInt(E_STAMPE.PROGETTO_ESTIVO).ToString, New EventArgs)
    End Sub
    Private Sub APEConevevlarixPOSTInterventoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles APEConevevlarixPOSTInterventoToolStripMenuItem.Click
        ' Sends APE_CONVENEVLARIX_POST (19).
        RaiseEvent ChiediCompilazioneDocumento(CInt(E_STAMPE.APE_CONVENEVLARIX_POST).ToString, New EventArgs)
    End Sub

    Private Sub APEConevnevlarixANTEInterventoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles APEConevnevlarixANTEInterventoToolStripMenuItem.Click
        ' Sends APE_CONVENEVLARIX_PRE (20).
        RaiseEvent ChiediCompilazioneDocumento(CInt(E_STAMPE.APE_CONVENEVLARIX_PRE).ToString, New EventArgs)
    End Sub

    Private Sub TextControl1_DoubleClick(sender As Object, e As EventArgs) Handles TextControl1.DoubleClick
        ' ButtonBar1 is hidden outside edit mode, so a double click there starts editing through
        ' the same path as the Modifica menu item.
        If Not ButtonBar1.Visible Then ModificaToolStripMenuItem.PerformClick()
    End Sub

#Region "Chart.js"

    ''' <summary>
    ''' Swaps ".html" for ".png" in nomeFile, e.g. "...\TempChart.html" gives "...\TempChart.png".
    ''' </summary>
    Public ReadOnly Property NomePNG As String
        Get
            Return nomeFile.Replace(".html", ".png")
        End Get
    End Property

    ''' <summary>
    ''' Default page path in the user's temp folder, assigned to nomeFile by the Load handler when
    ''' nomeFile is empty.
    ''' </summary>
    Private _nomeFileTemp As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "TempChart.html")


    Public ReadOnly Property IsCreated As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Becomes True after the first successful navigation and is never reset.
    ''' </summary>
    Public ReadOnly Property IsLoaded As Boolean
        Get
            Return Loaded
        End Get
    End Property

    Public ReadOnly Property IsReady As Boolean
        Get
            ' The core object exists only after EnsureCoreWebView2Async completes, so navigation
            ' before that must go through the queue.
            Return Not IsNothing(WebView21) AndAlso Not IsNothing(WebView21.CoreWebView2)
        End Get
    End Property
    ''' <summary>
    ''' restituisce true se la webview è vuota o navigata sulla pagina bianca
    ''' </summary>
    ''' <returns>boolean</returns>
    Public ReadOnly Property IsVuoto As Boolean
        Get
            ' Also reports an empty view when the core is not ready or the source is an empty
            ' string, not only for the blank pages.
            If Not IsReady Then Return True
            If WebView21.CoreWebView2.Source <> PAGE_BLANK AndAlso WebView21.CoreWebView2.Source <> PAGE_EMPTY Then
                If WebView21.CoreWebView2.Source = "" Then Return True
                Return False
            End If
            Return True
        End Get
    End Property

#Region "Status del browser"

    Private Const PAGE_EMPTY As String = "about:empty"
    Private Const PAGE_BLANK As String = "about:blank"

#End Region

#Region "Funzionalità del blocco"

    Public Sub LoadURL(url As String, Optional LoadAndWait As Boolean = False)
        ' Navigates directly only when the core is ready and idle. During a load the URL is queued
        ' and the current navigation stopped; the resulting cancelled completion then navigates
        ' the last queued URL. Before the core is ready the URL waits for InitializationCompleted.
        On Error Resume Next
        If url.Trim = "" Then
            ' A blank argument becomes about:blank, which IsVuoto treats as empty.
            url = PAGE_BLANK
        End If

        If IsReady Then

            If isLoading Then
                UrlQueued.Add(url)

                IsStopping = True

                WebView21.CoreWebView2.Stop()

            Else

                If Not IsNothing(WebView21) AndAlso Not IsNothing(WebView21.CoreWebView2) Then


                    lastURILoaded = url
                    WebView21.CoreWebView2.Navigate(url)
                End If

            End If
        Else

            ' Earlier queued entries are discarded when the queue is flushed; only the newest URL
            ' is navigated.
            UrlQueued.Add(url)

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Skipped in the designer; at run time it gives nomeFile a default only if nothing set it
    ''' earlier.
    ''' </summary>
    Private Sub ctrChartJS_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try


            If DesignMode Then
                Return
            End If


            If String.IsNullOrEmpty(nomeFile) Then
                nomeFile = _nomeFileTemp
            End If


        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Stops any navigation before disposing the WebView so no completion event fires on a disposed
    ''' control.
    ''' </summary>
    Private Sub ctrChartJS_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If Not IsNothing(WebView21) Then
            If Not IsNothing(WebView21.CoreWebView2) Then
                WebView21.CoreWebView2.Stop()
            End If

            WebView21.Dispose()
        End If
    End Sub

#Region "Browser Events"

    Private Sub WebView21_NavigationStarting(sender As Object, e As CoreWebView2NavigationStartingEventArgs) Handles WebView21.NavigationStarting
        ' Marks a navigation in progress, which makes LoadURL queue new URLs instead of
        ' navigating.
        isLoading = True
    End Sub

    Private Sub WebView21_CoreWebView2InitializationCompleted(sender As Object, e As CoreWebView2InitializationCompletedEventArgs) Handles WebView21.CoreWebView2InitializationCompleted


        Try
            If Not e.IsSuccess Then
                Debug.WriteLine(e.InitializationException.Message)
                Return
            End If


            WebView21.CoreWebView2.Settings.AreDefaultContextMenusEnabled = False

            Dim jsInjectionMe As String

            jsInjectionMe = File.ReadAllText(Path.Combine(Programma.Folder_PagineHtml, "eventi_mouse.js"))
            WebView21.CoreWebView2.AddScriptToExecuteOnDocumentCreatedAsync(jsInjectionMe)


            If UrlQueued.Count > 0 Then
                Dim url As String = UrlQueued(UrlQueued.Count - 1)
                UrlQueued.Clear()
                LoadURL(url)
            End If


        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub WebView21_WebMessageReceived(sender As Object, e As CoreWebView2WebMessageReceivedEventArgs) Handles WebView21.WebMessageReceived

        Dim vObj = JsonConvert.DeserializeObject(e.WebMessageAsJson)
        Dim Key As Object
        Key = vObj("Key")
        If Key = "selectionchanged" Then
            RaiseEvent ZoomChanged(Me, vObj("Value")(0).value, vObj("Value")(1).value)
        ElseIf Key = "redraw" Then
            RaiseEvent Redrawn(Me, vObj("Value")(0).value)

        ElseIf Key = "mouseup" Then
            ' A message like {"Key":"mouseup","Value":{"X":10,"Y":20}} becomes a single left click
            ' at (10, 20) with no wheel delta.
            Dim mouseArgs As New MouseEventArgs(MouseButtons.Left, 1, vObj("Value")("X").value, vObj("Value")("Y").value, 0)
            RaiseEvent WebViewMouseUp(Me, mouseArgs)
        End If

    End Sub

    Private Sub WebView21_NavigationCompleted(sender As Object, e As CoreWebView2NavigationCompletedEventArgs) Handles WebView21.NavigationCompleted

        isLoading = False

        If e.IsSuccess Then

            If Not IsLoaded Then
                Loaded = True
            End If

            If UrlQueued.Count = 0 Then
                RaiseEvent LoadCompleted(Me, EventArgs.Empty)
            Else
                Dim url As String = UrlQueued(UrlQueued.Count - 1)

                UrlQueued.Clear()
                LoadURL(url)
            End If

        Else
            If e.WebErrorStatus = CoreWebView2WebErrorStatus.OperationCanceled Then
                If UrlQueued.Count > 0 Then
                    Dim url As String = UrlQueued(UrlQueued.Count - 1)
                    UrlQueued.Clear()
                    LoadURL(url)
                End If
                Return
            End If

            LogWriter.Log.WriteMessage(e.WebErrorStatus.ToString, TraceEventType.Error)
        End If

    End Sub

#End Region


#Region "Coda degli indirizzi da caricare"

    ''' <summary>
    ''' Set by the first successful navigation; it backs IsLoaded.
    ''' </summary>
    Dim Loaded As Boolean

    Dim IsStopping As Boolean

    ''' <summary>
    ''' Coda degli indirizzi da richiamare
    ''' </summary>
    Dim UrlQueued As List(Of String)


    ''' <summary>
    ''' True between NavigationStarting and NavigationCompleted.
    ''' </summary>
    Dim isLoading As Boolean

    ''' <summary>
    ''' Address of the last navigation started directly by LoadURL.
    ''' </summary>
    Dim lastURILoaded As String

#End Region


#Region "helper"

#Region "cartelle"


    ''' <summary>
    ''' Builds a unique path under LocalAppData\Temp from a new GUID and the process id, e.g.
    ''' "...\Temp\TRM_&lt;guid&gt;_4321", so every call gives a different profile folder. If
    ''' building the path fails, LocalAppData itself is returned.
    ''' </summary>
    Shared Function dammiUDFWebWiew2() As String
        Try
            Dim sUDF As String
            Dim folderName As String = "TRM_" & System.Guid.NewGuid.ToString & "_" & Process.GetCurrentProcess.Id.ToString
            sUDF = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            sUDF = Path.Combine(sUDF, "Temp")
            sUDF = Path.Combine(sUDF, folderName)

            Return sUDF

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        End Try
    End Function


#End Region
#End Region

#End Region

    ''' <summary>
    ''' ''Costruttore della Classe 
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        'fa mostrare il pannello scorrevole sovrapposto alla webview2
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        ' UserPaint and AllPaintingInWmPaint make the control paint itself in WM_PAINT only, which
        ' together with double buffering reduces flicker.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
        Me.BackColor = Color.White

        ' Both progress panels fill the control with a white background, so while shown they cover
        ' the tree and the viewer.
        PanelProgress.BackColor = Color.White
        PanelProgress.Dock = System.Windows.Forms.DockStyle.Fill

        PanelProgressX.BackColor = Color.White
        PanelProgressX.Dock = System.Windows.Forms.DockStyle.Fill

        pctImmagine.Image = Archivi.My.Resources.Resources.stampa_relazione

        Strumenti.RibbonControl.initExpandable2(ExpandablePanelDocumenti, True, False, False)

        ExpandablePanelDocumenti.TitleText = "Documenti e relazioni"


        helper.advTree_SistemaColori(trv, True, False, 3)
        trv.ColumnsVisible = False
        trv.GridRowLines = False
        trv.GridColumnLines = False
        trv.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        trv.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.FullRowSelect
        ' Multiple selection is limited to nodes with the same parent, so a multi-delete in
        ' EliminaFileSelezionato affects one category at a time.
        trv.MultiSelectRule = DevComponents.AdvTree.eMultiSelectRule.SameParent
        trv.MultiSelect = True
        trv.HideSelection = False

        ' initwv2 returns at its first Await, so the queue fields below are set before the
        ' WebView2 environment can finish and raise InitializationCompleted.
        If Not DesignMode Then

            initwv2()

            Loaded = False
            IsStopping = False
            UrlQueued = New List(Of String)


        End If


    End Sub


#Region "WIP"

    ''' <summary>
    ''' The rectangle is 1 px smaller than the panel because DrawRectangle draws its right and
    ''' bottom edges one pixel past the given size.
    ''' </summary>
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel_trv.Paint
        On Error Resume Next
        Dim p As Panel = CType(sender, Panel)
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, p.Width - 1, p.Height - 1)
    End Sub

    Private Sub Buttonstyle_Click(sender As Object, e As EventArgs) Handles Buttonstyle.Click
        On Error Resume Next
        ' Opens the editor's formatting styles dialog on the current document.
        TextControl1.FormattingStylesDialog()
    End Sub

    ''' <summary>
    ''' Its Tag was set by AfterNodeSelect when a category was selected. The value is passed as a
    ''' string sender, which CompilaDocumento forwards unchanged.
    ''' </summary>
    Private Sub CompilaDocumentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompilaDocumentoToolStripMenuItem.Click
        On Error Resume Next
        CompilaDocumento(CInt(CompilaDocumentoToolStripMenuItem.Tag).ToString, New EventArgs)
    End Sub

    ''' <summary>
    ''' Switches to edit mode first, then tells the host which document is being edited. With
    ''' nothing selected, raising the event fails and On Error Resume Next skips it.
    ''' </summary>
    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        On Error Resume Next
        AttivaEdit(True)
        RaiseEvent ChiediModificaDocumento(trv.SelectedNode.Tag, New EventArgs)
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        EliminaFileSelezionato()
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Every command needs a selection. Compilation is enabled only for category nodes (numeric
        ' Tag), and the favourite item's text flips between add and remove according to the
        ' current state.
        On Error Resume Next
        Dim flag_nodoselezionato As Boolean
        If trv.SelectedNode IsNot Nothing Then
            flag_nodoselezionato = True
            Dim flag As Boolean = IsNumeric(trv.SelectedNode.Tag)
            CompilaDocumentoToolStripMenuItem.Enabled = flag
        Else
            CompilaDocumentoToolStripMenuItem.Enabled = False
        End If
        ApprovaRevisioneToolStripMenuItem.Enabled = flag_nodoselezionato
        EsportaDOCToolStripMenuItem.Enabled = flag_nodoselezionato
        EsportaPDFToolStripMenuItem.Enabled = flag_nodoselezionato
        EsportaTUTTOToolStripMenuItem.Enabled = flag_nodoselezionato
        StampaToolStripMenuItem.Enabled = flag_nodoselezionato
        ModificaToolStripMenuItem.Enabled = flag_nodoselezionato
        EliminaToolStripMenuItem.Enabled = flag_nodoselezionato
        If flag_nodoselezionato Then
            If isFavorite() Then
                ApprovaRevisioneToolStripMenuItem.Text = "Rimuovi il documento dall'elenco dei preferiti"
            Else
                ApprovaRevisioneToolStripMenuItem.Text = "Aggiungi il documento all'elenco dei preferiti"
            End If
        End If

    End Sub

    Private Sub StampaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaToolStripMenuItem.Click
        StampaDocumento()
    End Sub

    ''' <summary>
    ''' Toggles the lower-cased base name in the project favourites and swaps the node icon, using
    ''' the same key as CreaNodo and EsportaTUTTO.
    ''' </summary>
    Private Sub ApprovaRevisioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApprovaRevisioneToolStripMenuItem.Click
        On Error Resume Next
        Dim fileName As String = IO.Path.GetFileNameWithoutExtension(trv.SelectedNode.Tag)
        If Not fileName = "" Then
            fileName = fileName.ToLower
            If Not ClGlobal.prog.DocPreferiti.Contains(fileName) Then
                ClGlobal.prog.DocPreferiti.Add(fileName)
                trv.SelectedNode.Image = Archivi.My.Resources.Resources.FavoriteStar_16x16
            Else
                ClGlobal.prog.DocPreferiti.Remove(fileName)
                trv.SelectedNode.Image = Archivi.My.Resources.Resources.generica_TV
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same lower-cased base-name key, so the answer matches the icon shown by CreaNodo.
    ''' </summary>
    Private Function isFavorite() As Boolean
        On Error Resume Next
        Dim fileName As String = IO.Path.GetFileNameWithoutExtension(trv.SelectedNode.Tag)
        If Not fileName = "" Then
            fileName = fileName.ToLower
            If Not ClGlobal.prog.DocPreferiti.Contains(fileName) Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

    Private Sub EsportaDOCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EsportaDOCToolStripMenuItem.Click
        SalvaDocumento()
    End Sub

    Private Sub EsportaPDFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EsportaPDFToolStripMenuItem.Click
        EsportaDocumento()
    End Sub

    ''' <summary>
    ''' Collects favourite files from the second tree level across all categories, lets the user
    ''' choose a folder, and copies them there, replacing files with the same name. Two favourites
    ''' with the same file name leave only the last copied. Explorer then opens with the last copied
    ''' file selected.
    ''' </summary>
    Private Sub EsportaTUTTOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EsportaTUTTOToolStripMenuItem.Click
        On Error Resume Next
        ' A local list that hides the shared `files` field, so the tree builders' scratch list is
        ' left untouched.
        Dim files As List(Of String) = New List(Of String)

        For i As Integer = 0 To trv.Nodes.Count - 1

            For j As Integer = 0 To trv.Nodes(i).Nodes.Count - 1

                Dim fileName As String = trv.Nodes(i).Nodes(j).Tag
                Dim ss As String = IO.Path.GetFileNameWithoutExtension(fileName)
                If ClGlobal.prog.DocPreferiti.Contains(ss.ToLower) Then
                    files.Add(fileName)
                End If
            Next
        Next

        If files.Count > 0 Then

            Dim CartellaDestinazione As String = String.Empty
            Using dlg As New RensaTra.LogicalFolderBrowser

                dlg.RootFolder = Environment.SpecialFolder.MyComputer
                dlg.SelectedPath = CartellaDestinazione
                If dlg.ShowDialog <> DialogResult.OK Then
                    CartellaDestinazione = ""
                Else
                    CartellaDestinazione = dlg.SelectedPath
                End If
            End Using
            If CartellaDestinazione = "" Then Exit Sub


            Dim fileCopiato As String = String.Empty


            For Each file As String In files
                fileCopiato = IO.Path.Combine(CartellaDestinazione, My.Computer.FileSystem.GetName(file))
                If IO.File.Exists(fileCopiato) Then
                    IO.File.Delete(fileCopiato)
                End If
                IO.File.Copy(file, fileCopiato)
            Next
            ' Explorer selects only the last file copied, since fileCopiato holds the final value
            ' after the loop.
            Process.Start("Explorer.exe", String.Format("/select,{0}", fileCopiato))

        Else
            MsgBox("Non hai segnato come 'preferito' nessun documento (clic destro sul documento per il comando)", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Shows or hides the editing bars as one unit between SuspendLayout and ResumeLayout.
    ''' RulerBar1's visibility is what CompilaDocumento checks. In the trial edition the editor
    ''' stays read-only even in edit mode, and leaving edit mode clears Modificato.
    ''' </summary>
    Public Sub AttivaEdit(valore As Boolean)
        On Error Resume Next
        SplitContainer1.SuspendLayout()
        RulerBar1.Visible = valore
        RulerBar2.Visible = valore
        ButtonBar1.Visible = valore
        StatusBar1.Visible = valore
        Buttonstyle.Visible = valore
        If valore Then
            If Programma.IsProva And Programma.NGP <= 10 Then
                TextControl1.EditMode = TXTextControl.EditMode.ReadOnly
            Else
                TextControl1.EditMode = TXTextControl.EditMode.Edit
            End If

        Else
            TextControl1.EditMode = TXTextControl.EditMode.ReadOnly
            Modificato = False
        End If
        SplitContainer1.ResumeLayout()
        SettaTooltip()
    End Sub

    Private Sub SettaTooltip()
        ' The hint is shown only when the editor is read-only, where a double click enters edit
        ' mode.
        If TextControl1.EditMode = TXTextControl.EditMode.ReadOnly Then
            ToolTip1.SetToolTip(TextControl1, "Doppio clic per modificare")
        Else
            ToolTip1.SetToolTip(TextControl1, "")
        End If
    End Sub

    ''' <summary>
    ''' Skipped when running inside the Visual Studio process. It creates an environment with a
    ''' fresh user data folder and starts core creation without awaiting it, and
    ''' InitializationCompleted carries on from there.
    ''' </summary>
    Private Async Sub initwv2()

        If Application.ExecutablePath.IndexOf("devenv.exe", StringComparison.OrdinalIgnoreCase) > -1 Then
            Return
        End If

        userDataFolder = dammiUDFWebWiew2()

        Dim env = Await Microsoft.Web.WebView2.Core.CoreWebView2Environment.CreateAsync(Nothing, userDataFolder, Nothing)

        WebView21.EnsureCoreWebView2Async(env)

    End Sub



#End Region

End Class
