' Dialog for editing the six header and footer slots of printed pages: top and bottom rows, each
' with left, centre and right. Each slot has a checkbox. When ticked, the slot's text box is
' locked and filled from the project data passed to the constructor. When cleared, the user can
' type text and insert bracketed tokens from a shared context menu. Construction ends in Mostra,
' which restores saved choices from a pipe-separated file in the temp folder, loads fonts from the
' Squadratura object and publishes the state through the public properties via Esponi. OK runs
' Registra, which rewrites the file, pushes the fonts back and publishes again; Cancel saves
' nothing.
Imports System.IO
Imports System.Text
Namespace TERMOLOG.IG
Public Class frmIntestazioniStampe

    ''' <summary>
    ''' Together with pNomeStruttura this decides the settings file path built by nomeFile.
    ''' </summary>
    Private pFolderTemp As String = ""
    Private pNomeStruttura As String = ""

    Private pNomeProgetto As String
    Private pProgettista As String
    Private pProprietà As String
    Private pCommittente As String

    ''' <summary>
    ''' Mostra reads its six text fonts into the font dialogs, and Registra writes the dialogs'
    ''' fonts back into it, so font changes reach it only when OK is pressed.
    ''' </summary>
    Private pSquadratura As Archivi.Squadratura


   Private pScala As String
    ''' <summary>
    ''' Text box the token menu inserts into. Each ButtonN click sets it just before opening the
    ''' menu, and the menu handlers rely on one of those clicks having run first.
    ''' </summary>
    Private pTextBox As TextBox

    ''' <summary>
    ''' Published result per slot: the flag mirrors the checkbox (ticked means default text) and the
    ''' _Testo field mirrors the text box.
    ''' </summary>
    Private pAltoSX As Boolean
    Private pAltoSX_Testo As String
    Private pAltoCEN As Boolean
    Private pAltoCEN_Testo As String
    Private pAltoDX As Boolean
    Private pAltoDX_Testo As String
    Private pBassoSX As Boolean
    Private pBassoSX_Testo As String
    Private pBassoCEN As Boolean
    Private pBassoCEN_Testo As String
    Private pBassoDX As Boolean
    Private pBassoDX_Testo As String


  


    ''' <summary>
    ''' Plain accessors over the fields above. Only Esponi refreshes them from the controls, at load
    ''' and after OK, so edits made while the dialog is open are not visible through them until
    ''' then.
    ''' </summary>
    Public Property AltoSX As Boolean
        Get
            Return Me.pAltoSX
        End Get
        Set(ByVal value As Boolean)
            Me.pAltoSX = value
        End Set
    End Property


    Public Property AltoSX_Testo As String
        Get
            Return Me.pAltoSX_Testo
        End Get
        Set(ByVal value As String)
            Me.pAltoSX_Testo = value
        End Set
    End Property

    Public Property AltoCEN As Boolean
        Get
            Return Me.pAltoCEN
        End Get
        Set(ByVal value As Boolean)
            Me.pAltoCEN = value
        End Set
    End Property


    Public Property AltoCEN_Testo As String
        Get
            Return Me.pAltoCEN_Testo
        End Get
        Set(ByVal value As String)
            Me.pAltoCEN_Testo = value
        End Set
    End Property

    Public Property AltoDX As Boolean
        Get
            Return Me.pAltoDX
        End Get
        Set(ByVal value As Boolean)
            Me.pAltoDX = value
        End Set
    End Property


    Public Property AltoDX_Testo As String
        Get
            Return Me.pAltoDX_Testo
        End Get
        Set(ByVal value As String)
            Me.pAltoDX_Testo = value
        End Set
    End Property

    Public Property BassoSX As Boolean
        Get
            Return Me.pBassoSX
        End Get
        Set(ByVal value As Boolean)
            Me.pBassoSX = value
        End Set
    End Property


    Public Property BassoSX_Testo As String
        Get
            Return Me.pBassoSX_Testo
        End Get
        Set(ByVal value As String)
            Me.pBassoSX_Testo = value
        End Set
    End Property

    Public Property BassoCEN As Boolean
        Get
            Return Me.pBassoCEN
        End Get
        Set(ByVal value As Boolean)
            Me.pBassoCEN = value
        End Set
    End Property


    Public Property BassoCEN_Testo As String
        Get
            Return Me.pBassoCEN_Testo
        End Get
        Set(ByVal value As String)
            Me.pBassoCEN_Testo = value
        End Set
    End Property

    Public Property BassoDX As Boolean
        Get
            Return Me.pBassoDX
        End Get
        Set(ByVal value As Boolean)
            Me.pBassoDX = value
        End Set
    End Property


    Public Property BassoDX_Testo As String
        Get
            Return Me.pBassoDX_Testo
        End Get
        Set(ByVal value As String)
            Me.pBassoDX_Testo = value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent must run first, because Mostra and the CheckedChanged handlers it
    ''' triggers touch the controls.
    ''' </summary>
    Public Sub New(ByVal _folderTemp As String, ByVal nomeFile As String, ByVal _Squadratura As Archivi.Squadratura, ByVal _scala As String, ByVal _Committente As String, ByVal _Proprietà As String, ByVal _NomeProgetto As String, ByVal _Progettista As String)

        ' Chiamata necessaria al designer.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        pFolderTemp = _folderTemp

        pCommittente = _Committente
        pProgettista = _Progettista
        pProprietà = _Proprietà
        pSquadratura = _Squadratura
        pNomeProgetto = _NomeProgetto
        pScala = _scala

        ' Inside the constructor nomeFile is the parameter, which hides the nomeFile function. A
        ' full path is reduced to its file name with extension, e.g. C:\dati\casa.tml becomes
        ' casa.tml. An empty name leaves pNomeStruttura empty, so every unnamed structure shares
        ' the file .intestazioni.txt.
        If nomeFile <> "" Then
            If nomeFile.Contains("\") Then
                pNomeStruttura = IO.Path.GetFileName(nomeFile)
            Else
                pNomeStruttura = nomeFile
            End If

        Else
            pNomeStruttura = ""
        End If
        Mostra()
    End Sub
    ''' <summary>
    ''' The extension is kept and the suffix appended, e.g. casa.tml gives &lt;temp
    ''' folder&gt;\casa.tml.intestazioni.txt.
    ''' </summary>
    Private Function nomeFile() As String
        Return Path.Combine(pFolderTemp, pNomeStruttura & ".intestazioni.txt")

    End Function

    Private Sub Mostra()

        ' Any failing statement is skipped. A file with fewer than twelve fields makes the missing
        ' indexes fail silently, leaving those controls as they were.
        On Error Resume Next
        If System.IO.File.Exists(nomeFile) Then

            Dim txt As String = System.IO.File.ReadAllText(nomeFile)
            ' Layout as written by Registra: six 1/0 flags, then six texts, separated by |. For
            ' example, 1|0|1|1|1|1|||Titolo||| splits into 12 items, with Titolo at index 8, the
            ' top-right text.
            Dim items() As String = Split(txt, "|")

            ' Setting Checked fires the CheckedChanged handlers when the value changes, and those
            ' clear ticked boxes. The texts are assigned afterwards, so saved custom text survives
            ' for unticked slots.
            chkAlto_SX.Checked = items(0) = "1"
            chkAlto_CEN.Checked = items(1) = "1"
            chkAlto_DX.Checked = items(2) = "1"
            chkBasso_SX.Checked = items(3) = "1"
            chkBasso_CEN.Checked = items(4) = "1"
            chkBasso_DX.Checked = items(5) = "1"

            txtAlto_Sx.Text = items(6)
            txtAlto_CEN.Text = items(7)
            txtAlto_DX.Text = items(8)
            txtBasso_SX.Text = items(9)
            txtBasso_CEN.Text = items(10)
            txtBasso_DX.Text = items(11)

        Else
            ' No saved file: every slot starts ticked with empty text, so MostraDefault below
            ' fills all the slots that have a default.
            chkAlto_SX.Checked = True
            chkAlto_CEN.Checked = True
            chkAlto_DX.Checked = True
            chkBasso_SX.Checked = True
            chkBasso_CEN.Checked = True
            chkBasso_DX.Checked = True


            txtAlto_Sx.Text = ""
            txtAlto_CEN.Text = ""
            txtAlto_DX.Text = ""
            txtBasso_SX.Text = ""
            txtBasso_CEN.Text = ""
            txtBasso_DX.Text = ""

        End If

        ' Fonts are not part of the settings file; they are read from pSquadratura each time the
        ' dialog opens.
        FontDialog1.Font = Me.pSquadratura.TestoSinistra.Font
        FontDialog2.Font = Me.pSquadratura.TestoCentro.Font
        FontDialog3.Font = Me.pSquadratura.TestoDestra.Font
        FontDialog4.Font = Me.pSquadratura.TestoSottoSinistra.Font
        FontDialog5.Font = Me.pSquadratura.TestoSottoCentro.Font
        FontDialog6.Font = Me.pSquadratura.TestoSottoDestra.Font

        ' Runs after the file is read, so ticked slots show current project data even when the
        ' file held older text.
        MostraDefault()
        Esponi()
    End Sub

    ''' <summary>
    ''' Writes project-derived text into ticked slots only; unticked slots keep what the user typed.
    ''' Four slots have defaults: top left, top centre, top right and bottom left. Top right gets
    ''' the scale only when pScala is not empty. Ticked bottom centre and bottom right slots are
    ''' left as they are.
    ''' </summary>
    Private Sub MostraDefault()
        On Error Resume Next

        If chkAlto_SX.Checked Then
            txtAlto_Sx.Text = My.Resources.Progettista_impianto & pProgettista
        End If

        If chkAlto_CEN.Checked Then txtAlto_CEN.Text = pNomeProgetto

        ' With an empty scale the top-right text is not touched, so after a tick it stays as the
        ' empty text set by the handler.
        If pScala <> "" Then
            If chkAlto_DX.Checked Then txtAlto_DX.Text = pScala
        End If

        If chkBasso_SX.Checked Then txtBasso_SX.Text = My.Resources.Committente & pCommittente & My.Resources._Proprietà & pProprietà

    End Sub

    Private Sub Registra()
        ' Errors such as an unwritable temp folder are skipped, so the fonts and properties are
        ' still updated when the write fails.
        On Error Resume Next
        Dim sb As New StringBuilder
        sb.Append(IIf(chkAlto_SX.Checked, "1", "0") & "|")
        sb.Append(IIf(chkAlto_CEN.Checked, "1", "0") & "|")
        sb.Append(IIf(chkAlto_DX.Checked, "1", "0") & "|")
        sb.Append(IIf(chkBasso_SX.Checked, "1", "0") & "|")
        sb.Append(IIf(chkBasso_CEN.Checked, "1", "0") & "|")
        sb.Append(IIf(chkBasso_DX.Checked, "1", "0") & "|")
        ' Pipes are stripped because | is the field separator. Keeping A|B in top left would push
        ' B into the top-centre field on reload and shift every later field.
        sb.Append(Replace(txtAlto_Sx.Text, "|", "") + "|")
        sb.Append(Replace(txtAlto_CEN.Text, "|", "") + "|")
        sb.Append(Replace(txtAlto_DX.Text, "|", "") + "|")
        sb.Append(Replace(txtBasso_SX.Text, "|", "") + "|")
        sb.Append(Replace(txtBasso_CEN.Text, "|", "") + "|")
        ' No separator after the last field, so the string splits into exactly twelve items.
        sb.Append(Replace(txtBasso_DX.Text, "|", ""))

        ' False overwrites the file rather than appending to it.
        My.Computer.FileSystem.WriteAllText(nomeFile, sb.ToString(), False)

        pSquadratura.TestoSinistra.Font = FontDialog1.Font
        pSquadratura.TestoCentro.Font = FontDialog2.Font
        pSquadratura.TestoDestra.Font = FontDialog3.Font
        pSquadratura.TestoSottoSinistra.Font = FontDialog4.Font
        pSquadratura.TestoSottoCentro.Font = FontDialog5.Font
        pSquadratura.TestoSottoDestra.Font = FontDialog6.Font
        Esponi()

    End Sub

    ''' <summary>
    ''' Called at the end of Mostra and Registra only, so after Cancel the properties still hold the
    ''' state as loaded.
    ''' </summary>
    Private Sub Esponi()
        On Error Resume Next
        AltoCEN = chkAlto_CEN.Checked
        AltoSX = chkAlto_SX.Checked
        AltoDX = chkAlto_DX.Checked
        BassoCEN = chkBasso_CEN.Checked
        BassoSX = chkBasso_SX.Checked
        BassoDX = chkBasso_DX.Checked

        AltoCEN_Testo = txtAlto_CEN.Text
        AltoSX_Testo = txtAlto_Sx.Text
        AltoDX_Testo = txtAlto_DX.Text
        BassoCEN_Testo = txtBasso_CEN.Text
        BassoSX_Testo = txtBasso_SX.Text
        BassoDX_Testo = txtBasso_DX.Text

    End Sub

    ''' <summary>
    ''' Each Focus call moves focus, so the last unticked slot in this order wins. For example, with
    ''' only top left and bottom right unticked, focus ends in txtAlto_Sx. If all slots are ticked,
    ''' nothing is focused here.
    ''' </summary>
    Private Sub frmIntestazioniStampe_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        If Not chkBasso_SX.Checked Then Me.txtBasso_SX.Focus()
        If Not chkBasso_CEN.Checked Then Me.txtBasso_CEN.Focus()
        If Not chkBasso_DX.Checked Then Me.txtBasso_DX.Focus()
        If Not chkAlto_SX.Checked Then Me.txtAlto_Sx.Focus()
        If Not chkAlto_CEN.Checked Then Me.txtAlto_CEN.Focus()
        If Not chkAlto_DX.Checked Then Me.txtAlto_DX.Focus()

    End Sub

    Private Sub frmIntestazioniStampe_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Registra runs before Close, so the properties read after the dialog returns reflect the
    ''' user's edits.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Nothing is written and pSquadratura's fonts are left unchanged, so any font picked in the
    ''' dialogs is dropped with the form.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ticking locks the slot to its default: the text box and its token button are disabled and
    ''' the text cleared before MostraDefault refills it. Unticking enables editing from the current
    ''' text, since MostraDefault skips unticked slots. The other five handlers follow the same
    ''' pattern.
    ''' </summary>
    Private Sub chkAlto_CEN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlto_CEN.CheckedChanged
        txtAlto_CEN.Enabled = Not chkAlto_CEN.Checked
        Button2.Enabled = Not chkAlto_CEN.Checked

        If txtAlto_CEN.Enabled = False Then
            txtAlto_CEN.Text = ""
        Else
            txtAlto_CEN.Focus()
        End If
        MostraDefault()


    End Sub

    Private Sub chkAlto_sx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlto_SX.CheckedChanged
        txtAlto_Sx.Enabled = Not chkAlto_SX.Checked
        Button1.Enabled = Not chkAlto_SX.Checked

        If txtAlto_Sx.Enabled = False Then
            txtAlto_Sx.Text = ""
        Else
            txtAlto_Sx.Focus()
        End If
        MostraDefault()

    End Sub

    Private Sub chkAlto_dx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlto_DX.CheckedChanged
        txtAlto_DX.Enabled = Not chkAlto_DX.Checked
        Button3.Enabled = Not chkAlto_DX.Checked

        If txtAlto_DX.Enabled = False Then
            txtAlto_DX.Text = ""
        Else
            txtAlto_DX.Focus()
        End If
        MostraDefault()

    End Sub

    ''' <summary>
    ''' Bottom centre pairs with Button5. Button numbers run left, centre, right for the top row (1
    ''' to 3), then the bottom row (4 to 6), as in the ButtonN_Click handlers.
    ''' </summary>
    Private Sub chkBasso_CEN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBasso_CEN.CheckedChanged
        txtBasso_CEN.Enabled = Not chkBasso_CEN.Checked
        Button5.Enabled = Not chkBasso_CEN.Checked

        If txtBasso_CEN.Enabled = False Then
            txtBasso_CEN.Text = ""
        Else
            txtBasso_CEN.Focus()
        End If
        MostraDefault()

    End Sub

    ''' <summary>
    ''' Button4 is this slot's token button, matching Button4_Click, which targets txtBasso_SX.
    ''' </summary>
    Private Sub chkBasso_sx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBasso_SX.CheckedChanged
        txtBasso_SX.Enabled = Not chkBasso_SX.Checked
        Button4.Enabled = Not chkBasso_SX.Checked

        If txtBasso_SX.Enabled = False Then
            txtBasso_SX.Text = ""
        Else
            txtBasso_SX.Focus()
        End If
        MostraDefault()

    End Sub

    Private Sub chkBasso_dx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBasso_DX.CheckedChanged
        txtBasso_DX.Enabled = Not chkBasso_DX.Checked
        Button6.Enabled = Not chkBasso_DX.Checked

        If txtBasso_DX.Enabled = False Then
            txtBasso_DX.Text = ""
        Else
            txtBasso_DX.Focus()
        End If
        MostraDefault()

    End Sub


    ''' <summary>
    ''' The chosen font stays in FontDialog1.Font and reaches pSquadratura.TestoSinistra only when
    ''' Registra runs. LinkLabel2 to 6 pair with FontDialog2 to 6 in the same slot order as Mostra.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If FontDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
        End If
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        If FontDialog2.ShowDialog = System.Windows.Forms.DialogResult.OK Then
        End If
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        If FontDialog3.ShowDialog = System.Windows.Forms.DialogResult.OK Then
        End If
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        If FontDialog4.ShowDialog = System.Windows.Forms.DialogResult.OK Then
        End If
    End Sub


    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        If FontDialog5.ShowDialog = System.Windows.Forms.DialogResult.OK Then
        End If
    End Sub


    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        If FontDialog6.ShowDialog = System.Windows.Forms.DialogResult.OK Then
        End If
    End Sub


    ''' <summary>
    ''' Records the target box, then opens the shared token menu just below the button: x 0, y equal
    ''' to the button height.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        pTextBox = txtAlto_Sx
        ContextMenuStrip1.Show(Button1, 0, Button1.Height)
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        pTextBox = txtAlto_CEN
        ContextMenuStrip1.Show(Button2, 0, Button2.Height)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        pTextBox = txtAlto_DX
        ContextMenuStrip1.Show(Button3, 0, Button3.Height)

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        pTextBox = txtBasso_SX
        ContextMenuStrip1.Show(Button4, 0, Button4.Height)

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        pTextBox = txtBasso_CEN
        ContextMenuStrip1.Show(Button5, 0, Button5.Height)

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        pTextBox = txtBasso_DX
        ContextMenuStrip1.Show(Button6, 0, Button6.Height)

    End Sub

    ''' <summary>
    ''' Inserts the token at the caret, replacing any selection, in whichever box the last ButtonN
    ''' click chose. Tokens are stored literally in the text and saved as such.
    ''' </summary>
    Private Sub Dataes18102003ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dataes18102003ToolStripMenuItem.Click
        pTextBox.SelectedText = "[logdata]"
    End Sub

    Private Sub Dataes18102003154957ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dataes18102003154957ToolStripMenuItem.Click
        pTextBox.SelectedText = "[logdataestesa]"

    End Sub

    Private Sub CommittenteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommittenteToolStripMenuItem.Click
        pTextBox.SelectedText = "[logcommittente]"
    End Sub

    Private Sub ProprietàToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProprietàToolStripMenuItem.Click
        pTextBox.SelectedText = "[logproprietà]"
    End Sub

    Private Sub ProgettistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgettistToolStripMenuItem.Click
        pTextBox.SelectedText = "[logprogettista]"
    End Sub

    ''' <summary>
    ''' Like every menu item, it depends on pTextBox having been set by a ButtonN click.
    ''' </summary>
    Private Sub NomeProgettoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NomeProgettoToolStripMenuItem.Click
        pTextBox.SelectedText = "[logprogetto]"
    End Sub
End Class
End Namespace
