' Lists the problems of a calculation in Panel1 as one ctrSingoloErrore row each. The problems are
' loaded from XML in the temp folder, chosen by a guid and a scenario flag. New_Load clears the
' panel and rebuilds it, sets CiSonoErrori, and keeps its arguments so that clicking the header
' label can rebuild the list. Two helper functions build Metro tiles that carry their problem in
' Tag. PiastrellaClick opens a tile's suggestion through the shell.
Imports DevComponents.DotNetBar.Metro

Public Class ctrInfoWarningErrori
    Public Property Modificato As Boolean
    ''' <summary>
    ''' Reset to False by each New_Load. It becomes True when CaricaDaXML raises an error or when
    ''' any problem that is not skipped is Grave.
    ''' </summary>
    Public Property CiSonoErrori As Boolean
    Public Sub New()
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    Private Sub PiastrellaClick(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        ' Tag holds the clErrore that CreaPiastrella or CreaPiastrellaPiccola stored on the tile.
        Dim pan As Strumenti.clErrore = sender.tag

        If pan.Suggerimento <> "" Then
            ' Process.Start opens the suggestion string with the shell's default handler, for
            ' example a URL in the browser.
            Process.Start(pan.Suggerimento)
        End If
    End Sub

    Private Sub InitForm()

    End Sub
    ''' <summary>
    ''' The arguments are stored in pGuid and pScenario so that Mostra can repeat this exact load.
    ''' Under On Error Resume Next, a failing step is skipped and the rest still runs.
    ''' </summary>
    Public Sub New_Load(guid As String, scenario As Boolean)
        On Error Resume Next
        CiSonoErrori = False
        pGuid = guid
        pScenario = scenario
        ' Replacing ": " with "<br/>" puts the text after the colon on its own line in the label's
        ' markup.
        Me.LabelItem1.Text = My.Resources.ELENCO_DEI_PROBLEMI_RISCONTRAT.Replace(": ", "<br/>")
        ' Disposing a child removes it from Controls, so the loop walks from the end to keep each
        ' remaining index valid.
        For i As Integer = Me.Panel1.Controls.Count - 1 To 0 Step -1
            Me.Panel1.Controls(i).Dispose()
        Next
        Me.Panel1.Controls.Clear()

        Dim xmlGestionePanelli As New Strumenti.clGestioneProblematicheCalcolo
        ' Clearing Err first means Err.Number reflects only CaricaDaXML, not an error swallowed
        ' earlier in this sub.
        Err.Clear()
        xmlGestionePanelli.CaricaDaXML(Archivi.ClGlobal.folderTemp, guid, scenario)
        If Err.Number <> 0 Then CiSonoErrori = True
        If xmlGestionePanelli.HaErrori Then

            Dim testo As String = String.Empty
            Dim testo1 As String = String.Empty

            Dim stringa As String = String.Empty
            ' Problems flagged WarningCENED are skipped entirely. They add no row and cannot set
            ' CiSonoErrori.
            For Each pan As Strumenti.clErrore In xmlGestionePanelli
                If pan.WarningCENED Then Continue For
                If pan.Grave Then CiSonoErrori = True
                testo = pan.Descrizione
                testo = testo.Replace("<cite>", "")
                testo = testo.Replace("</cite>", "")
                Dim box As ctrSingoloErrore = New ctrSingoloErrore
                box.Dock = DockStyle.Top
                ' The title is the category with underscores turned into spaces, then two spaces
                ' and stringa, which stays empty here. Suggerimento drives the row's info button
                ' and GetDove drives its action button.
                box.New_Load(pan.Categoria.ToString.Replace("_", " ") & "  " & stringa, testo, Archivi.My.Resources.Resources.warning_24new, pan.Suggerimento, pan.GetDove)
                Me.Panel1.Controls.Add(box)

            Next

        End If
        xmlGestionePanelli = Nothing

    End Sub

    ''' <summary>
    ''' Builds a full tile. The title is the category text, prefixed by stringa when that is not
    ''' empty: category Ponte_termico with stringa "A" gives "A Ponte termico". The text starts with
    ''' a line break so it sits under the title, and "Clicca qui per approfondire" is added only
    ''' when Suggerimento is set.
    ''' </summary>
    Private Shared Function CreaPiastrella(descrizione As String, stringa As String, problema As Strumenti.clErrore) As MetroTileItem
        On Error Resume Next
        Dim ntile1 As New MetroTileItem

        ntile1.TitleText = problema.Categoria.ToString().Replace("_", " ")
        If stringa <> "" Then ntile1.TitleText = stringa & " " & ntile1.TitleText
        ntile1.TitleTextFont = New Font("Arial", 12, FontStyle.Bold)
        ntile1.TitleTextColor = Color.Black
        ntile1.TitleTextAlignment = ContentAlignment.TopLeft
        ntile1.Text = vbCrLf & descrizione
        If problema.Suggerimento <> "" Then ntile1.Text &= vbCrLf & "Clicca qui per approfondire"

        ntile1.ImageIndent = New Point(4, 0)
        ntile1.ImageTextAlignment = ContentAlignment.MiddleLeft

        ntile1.Tooltip = descrizione
        ntile1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        ntile1.TileStyle.BackColor = Color.WhiteSmoke
        ntile1.TileStyle.BackColor2 = Color.WhiteSmoke
        ntile1.TileStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
        ntile1.TileStyle.BorderWidth = 0
        ntile1.TileStyle.BorderColor = Color.WhiteSmoke
        If problema.Grave Then
            ntile1.Image = Archivi.My.Resources.Resources.warning_24new
        Else
            ntile1.Image = Archivi.My.Resources.Resources.warning_24new
        End If
        ntile1.TileStyle.TextColor = Color.Black
        ntile1.TileStyle.PaddingLeft = 10
        ntile1.TileStyle.Font = New Font("Arial", 10, FontStyle.Regular)
        ntile1.Tag = problema
        Return ntile1

    End Function
    ''' <summary>
    ''' A compact tile with no title and an edit icon, forced to 25 pixels high while keeping its
    ''' default width.
    ''' </summary>
    Private Shared Function CreaPiastrellaPiccola(descrizione As String, problema As Strumenti.clErrore) As MetroTileItem
        On Error Resume Next
        Dim ntile1 As New MetroTileItem

        ntile1.Text = descrizione
        If problema.Suggerimento <> "" Then ntile1.Text &= vbCrLf & "Clicca qui per approfondire"
        ntile1.ImageIndent = New Point(4, 0)

        ntile1.Tooltip = descrizione
        ntile1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        ntile1.TileStyle.BackColor = Color.WhiteSmoke
        ntile1.TileStyle.BackColor2 = Color.WhiteSmoke
        ntile1.TileStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
        ntile1.TileStyle.BorderColor = Color.Silver
        ntile1.TileStyle.BorderWidth = 0
        ntile1.Image = Archivi.My.Resources.Resources.modifica_16
        ntile1.ImageTextAlignment = ContentAlignment.MiddleLeft
        ntile1.ImageIndent = New Point(2, 0)
        ntile1.TileStyle.TextColor = Color.Black
        ntile1.TileStyle.PaddingLeft = 10
        ntile1.TileSize = New Size(ntile1.TileSize.Width, 25)
        ntile1.TileStyle.Font = New Font("Arial", 10, FontStyle.Regular)
        ntile1.Tag = problema
        Return ntile1

    End Function

#Region "Properties"

    ''' <summary>
    ''' The last guid and scenario passed to New_Load, reused by Mostra.
    ''' </summary>
    Private pGuid As String

    Private pScenario As Boolean

#End Region

    ''' <summary>
    ''' Rebuilds the list from the stored arguments, then repaints the panel.
    ''' </summary>
    Private Sub Mostra()
        New_Load(pGuid, pScenario)
        Me.Panel1.Refresh()
    End Sub

    Private Sub Registra()

    End Sub

    Private Sub LabelItem1_Click(sender As Object, e As EventArgs) Handles LabelItem1.Click
        Mostra()
    End Sub
End Class
