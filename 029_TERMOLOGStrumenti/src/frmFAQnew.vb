' Lists help entries in three tab panels: program topics, norms and tutorials. The entries come
' from a cached pipe-delimited file in the INI folder. Setting CosaEspongo calls New_Load, which
' maps the topic to a category key and gathers each panel's prebuilt ctrFAQNew controls into
' arrays indexed by the number in their names. EsponiFAQ then fills those controls from the
' matching lines. The refresh button calls AggiornaFileSelfService to download a new copy and
' reloads; that method also writes a flag file, which SelfServiceAggiornato reads back later.
Imports System.IO

Public Class frmFAQnew
    Inherits RensaTra.LogicalForm
    Public Property Modificato As Boolean

    ''' <summary>
    ''' The first thirteen members are numbered 0 to 12, so Relazione is 0 and vuoto,
    ''' SELFSERVICE_RELAZIONE, FAQ and Tutto are 13 to 16; New_Load gives a category key only to the
    ''' legge10_ members.
    ''' </summary>
    Enum E_COSA_ESPONGO
        legge10_relazione
        legge10_zone
        legge10_strutture
        legge10_involucro
        legge10_servizioH
        legge10_servizioC
        legge10_servizioW
        legge10_centrali
        legge10_verifiche
        legge10_calcolo
        legge10_confronta
        legge10_stampa
        SELF_SERVICE
        ' the plant program's report topic
        Relazione = legge10_relazione
        ' named by the heat-accounting program
        vuoto = SELF_SERVICE + 1
        SELFSERVICE_RELAZIONE = SELF_SERVICE + 2
        ' named by the solar program (028): the FAQ page and all topics
        FAQ = SELF_SERVICE + 3
        Tutto = SELF_SERVICE + 4
    End Enum

    Private pCosa As E_COSA_ESPONGO

    ''' <summary>
    ''' Every assignment reloads the panels, even when the value is unchanged.
    ''' </summary>
    Public Property CosaEspongo As E_COSA_ESPONGO
        Get
            Return pCosa
        End Get
        Set(value As E_COSA_ESPONGO)
            pCosa = value
            New_Load()

        End Set
    End Property

    Public Property Modulo As Statistica.E_STATISTICA

    ''' <summary>
    ''' Keeps no state of its own; it only shows or hides the norms tab link.
    ''' </summary>
    Public Property SuperBonus As Boolean
        Get
            Return LinkLabelNormativa.Visible
        End Get
        Set(value As Boolean)
            LinkLabelNormativa.Visible = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click
        AvviaPlaylist()
    End Sub


    Private Sub LinkLabel1_LinkClicked_1(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelVideo.LinkClicked
        AvviaPlaylist()
    End Sub
    ''' <summary>
    ''' On Error Resume Next discards any error Process.Start raises while opening the browser.
    ''' </summary>
    Private Shared Sub AvviaPlaylist()
        On Error Resume Next
        Process.Start("https://www.youtube.com/playlist?list=PLAYLIST_ID")
    End Sub

    ''' <summary>
    ''' The download must finish before New_Load runs so the reload reads the new file; errors
    ''' resume, so the cursor is always reset.
    ''' </summary>
    Private Sub ButtonX1_Click_1(sender As Object, e As EventArgs) Handles btnAggiorna.Click
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        AggiornaFileSelfService()
        New_Load()
        Me.Cursor = Cursors.Arrow
    End Sub


    ''' <summary>
    ''' The underline Line1 is moved under whichever label was clicked by copying its Left and Width
    ''' through late binding; that label turns black and the other two turn silver.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelNormativa.LinkClicked, LinkLabelTERMOLOG.LinkClicked, LinkLabelTutorial.LinkClicked
        On Error Resume Next
        Line1.Left = sender.Left
        Line1.Width = sender.Width
        If sender Is LinkLabelTERMOLOG Then
            TableLayoutPanelTERMOLOG.BringToFront()
            LinkLabelTERMOLOG.ForeColor = Color.Black
            LinkLabelNormativa.ForeColor = Color.Silver
            LinkLabelTutorial.ForeColor = Color.Silver

        ElseIf sender Is LinkLabelNormativa Then
            TableLayoutPanelNORMATIVA.Visible = True
            TableLayoutPanelNORMATIVA.BringToFront()
            LinkLabelTERMOLOG.ForeColor = Color.Silver
            LinkLabelNormativa.ForeColor = Color.Black
            LinkLabelTutorial.ForeColor = Color.Silver
        ElseIf sender Is LinkLabelTutorial Then
            TableLayoutPanelTUTORIAL.Visible = True
            TableLayoutPanelTUTORIAL.BringToFront()
            LinkLabelTERMOLOG.ForeColor = Color.Silver
            LinkLabelNormativa.ForeColor = Color.Silver
            LinkLabelTutorial.ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' Draws at Height - 1 because a line at Height would fall outside the panel's client area.
    ''' </summary>
    Private Sub PanelTopTitolo_Paint(sender As Object, e As PaintEventArgs) Handles PanelTopTitolo.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, PanelTopTitolo.Height - 1, PanelTopTitolo.Width, PanelTopTitolo.Height - 1)
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub InitForm()
        On Error Resume Next
        Me.ShowInTaskbar = True
        ' The connectivity check runs once at construction, so the refresh button's visibility
        ' does not follow later connection changes.
        btnAggiorna.Visible = Programma.ConnessoInternet(False, "")
        btnAggiorna.Image = My.Resources.RefreshArrow_Green_16x16_72


    End Sub

    Sub New_Load()
        On Error Resume Next
        Dim nf As String = Programma.Folder_INI
        Dim cosa As String = ""
        nf = Path.Combine(nf, "self_legge10.txt")
        ' If the file is missing or shorter than 10 bytes, the method exits early and the panels
        ' keep the state they already had.
        If Not File.Exists(nf) OrElse My.Computer.FileSystem.GetFileInfo(nf).Length < 10 Then Exit Sub

        ' Any topic outside the legge10_ members leaves cosa empty; then only lines whose second
        ' field is empty match in the first panel.
        Select Case Me.CosaEspongo
            Case E_COSA_ESPONGO.legge10_relazione : cosa = "Relazione"
            Case E_COSA_ESPONGO.legge10_zone : cosa = "Zone"
            Case E_COSA_ESPONGO.legge10_strutture : cosa = "Strutture"
            Case E_COSA_ESPONGO.legge10_calcolo : cosa = "Calcoli"
            Case E_COSA_ESPONGO.legge10_verifiche : cosa = "Verifiche"
            Case E_COSA_ESPONGO.legge10_centrali : cosa = "Centrale"
            Case E_COSA_ESPONGO.legge10_confronta : cosa = "Confronta"
            Case E_COSA_ESPONGO.legge10_involucro : cosa = "Involucro"
            Case E_COSA_ESPONGO.legge10_servizioH : cosa = "H"
            Case E_COSA_ESPONGO.legge10_servizioC : cosa = "C"
            Case E_COSA_ESPONGO.legge10_servizioW : cosa = "W"
            Case E_COSA_ESPONGO.legge10_stampa : cosa = "Stampa"
        End Select

        ' Each array has slots 0 to 20. The offsets 1, 21 and 41 map each panel's numbered
        ' controls into those slots; for example, CtrFAQNew23 in the norms panel lands in slot 2.
        Dim controlli(20) As ctrFAQNew
        LeggiControlli(TableLayoutPanelTERMOLOG, controlli, 1)
        EsponiFAQ(nf, cosa, controlli)

        Dim controlli2(20) As ctrFAQNew
        LeggiControlli(TableLayoutPanelNORMATIVA, controlli2, 21)
        EsponiFAQ(nf, "Norma", controlli2)

        Dim controlli3(20) As ctrFAQNew
        LeggiControlli(TableLayoutPanelTUTORIAL, controlli3, 41)
        EsponiFAQ(nf, "Tutorial", controlli3)

        Me.Focus()

    End Sub

    Private Sub LeggiControlli(dove As TableLayoutPanel, controlli2 As ctrFAQNew(), offset As Integer)
        On Error Resume Next
        Dim idx As Integer
        ' Every control found is hidden first, so only the ones EsponiFAQ fills become visible.
        For i As Integer = 0 To dove.Controls.Count() - 1
            If TypeOf dove.Controls(i) Is ctrFAQNew Then
                idx = CInt(dove.Controls(i).Name.Replace("CtrFAQNew", ""))
                idx -= offset
                controlli2(idx) = dove.Controls(i)
                controlli2(idx).Visible = False
            End If
        Next
    End Sub


    Private Sub EsponiFAQ(nf As String, testo As String, controlli() As ctrFAQNew)
        On Error Resume Next
        Dim linea As String = Nothing
        Dim campi() As String = Nothing
        Dim idx As Integer
        Dim video As Boolean

        ' Reads the file twice: the first pass skips video lines and the second skips all other
        ' lines. Text entries therefore come before videos, and because idx is never reset, the
        ' numbering continues. For example, three text matches and two video matches are labelled
        ' 1 to 3 and then 4 to 5 as videos.
        For twofaq As Integer = 1 To 2

            Dim sr As New StreamReader(nf)
            Do While Not sr.EndOfStream
                linea = sr.ReadLine()
                video = linea.ToLower.Contains("youtu.be") OrElse linea.ToLower.Contains("youtube.com")
                ' And binds tighter than OrElse, so this reads as (pass 1 And video-free) OrElse
                ' (pass 2 And video).
                If twofaq = 1 And Not video OrElse twofaq = 2 And video Then Continue Do
                campi = linea.Split("|"c)
                ' A usable line has at least four fields, with the category in field 1; for
                ' "a|Zone|b|c", init receives b, c and a.
                If campi.Length > 3 AndAlso campi(1) = testo Then
                    controlli(idx).init((idx + 1).ToString() + ". ", campi(2), campi(3), campi(0), Me.Modulo)
                    If video Then controlli(idx).SettaComeVideo()
                    controlli(idx).Visible = True
                    idx += 1
                End If
            Loop
            sr.Close()
        Next


    End Sub

    ''' <summary>
    ''' Downloads into a .new file and replaces the cached file only when that download is
    ''' non-empty. The result is True only when an older file existed and its hash differs from the
    ''' new one. A first download with no previous file, or a failed download, returns False and
    ''' writes "0".
    ''' </summary>
    Public Shared Function AggiornaFileSelfService() As Boolean
        On Error Resume Next
        Dim esito As Boolean
        Dim nfcompara As String = Programma.Folder_INI
        nfcompara = Path.Combine(nfcompara, "self_legge10_compara.txt")
        ' The flag file is deleted first, so a stale "1" cannot survive a failed run.
        If File.Exists(nfcompara) Then File.Delete(nfcompara)

        Dim nf As String = Programma.Folder_INI
        nf = Path.Combine(nf, "self_legge10.txt")
        Dim nftemp As String = nf + ".new"
        If File.Exists(nftemp) Then File.Delete(nftemp)

        Dim urlcsv As String = "https://faq.fabrikam.example/help/epix15/self_legge10.txt"

        My.Computer.Network.DownloadFile(urlcsv, nftemp)
        If File.Exists(nftemp) AndAlso My.Computer.FileSystem.GetFileInfo(nftemp).Length > 0 Then
            If File.Exists(nf) Then
                Dim hash1(0) As Byte
                hash1 = Programma.ComputeFileHash(nf)
                Dim hash2(0) As Byte
                hash2 = Programma.ComputeFileHash(nftemp)
                esito = Not Programma.CompareByteHashes(hash2, hash1)
                File.Delete(nf)
            End If
            ' RenameFile takes only the new name, so the file stays in the INI folder.
            My.Computer.FileSystem.RenameFile(nftemp, "self_legge10.txt")
        End If

        'Scrittura file di compare
        File.WriteAllText(nfcompara, IIf(esito, "1", "0"))

        Return esito
    End Function

    ''' <summary>
    ''' Reads the flag written by AggiornaFileSelfService; a missing file counts as not updated.
    ''' </summary>
    Public Shared Function SelfServiceAggiornato() As Boolean
        On Error Resume Next
        Dim nf As String = Programma.Folder_INI
        nf = Path.Combine(nf, "self_legge10_compara.txt")
        If File.Exists(nf) Then
            SelfServiceAggiornato = (File.ReadAllText(nf) = "1")
        Else
            SelfServiceAggiornato = False
        End If
    End Function


    ''' <summary>
    ''' Opens the product's online FAQ page in the default browser; any error is ignored.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked_2(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        System.Diagnostics.Process.Start("https://www.fabrikam.example/servizio-di-assistenza-tecnica/termolog/faq")
    End Sub
End Class
