''' <summary>
''' Previews a compressed project file. Assigning NomeFile runs Mostra, which shows a wait overlay
''' with a progress ring, extracts entries into a temporary folder named after the file, and then
''' fills the labels, the picture and Ig1 from the extracted data. The paint handlers draw silver
''' borders and, when there is no picture, centred placeholder text. The constructor hides and docks
''' the overlay and puts Ig1 into viewer mode.
''' </summary>
Public Class ctrViewer

    Private pNomeFile As String

    Public Property NomeFile() As String
        Get
            Return pNomeFile
        End Get
        Set(value As String)
            pNomeFile = value
            ' Every assignment reloads synchronously on the UI thread, even when the value is
            ' unchanged.
            Mostra()
        End Set
    End Property

    Private Sub pctImmagine_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles pctImmagine.Paint
        On Error Resume Next

        ' Subtracting one keeps the right and bottom edges of the border inside the visible area.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctImmagine.Width - 1, pctImmagine.Height - 1)

        If pctImmagine.Image Is Nothing Then

            Using sf As New StringFormat, fnt As New Font("Tahoma", 8)
                sf.LineAlignment = System.Drawing.StringAlignment.Center
                sf.Alignment = System.Drawing.StringAlignment.Center
                ' Centre alignment around the midpoint centres the text: a 200x100 box anchors it
                ' at (100, 50).
                e.Graphics.DrawString(My.Resources.immagine_non_presente, fnt, Brushes.Silver, pctImmagine.Width / 2, pctImmagine.Height / 2, sf)
            End Using

        End If

    End Sub

    Private Sub TableLayoutPanel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel1.Paint
        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, TableLayoutPanel1.Width - 1, TableLayoutPanel1.Height - 1)
    End Sub

    Private Sub Mostra()
        ' Any failing step is skipped and execution continues, so the overlay is still hidden at
        ' the end even if extraction or loading fails.
        On Error Resume Next

        ' Alpha 220 makes a mostly opaque light overlay over the content.
        PanelWait.BackColor = System.Drawing.Color.FromArgb(220, 245, 245, 245)
        PanelWait.Visible = True

        ' Centres the ring: with a 400-wide panel and a 60-wide ring, Left = 200 - 30 = 170.
        CircularProgress1.Left = PanelWait.Width / 2 - CircularProgress1.Width / 2
        CircularProgress1.Top = PanelWait.Height / 2 - CircularProgress1.Height / 2

        CircularProgress1.Value = 0

        lblFile.Text = ""
        lblComune.Text = "..."
        lblIndirizzo.Text = "..."
        lblNorma.Text = "..."
        lblVersione.Text = "..."

        ' Lets the overlay and the reset labels paint before the blocking work starts.
        Application.DoEvents()

        ' With an empty name the labels stay reset and nothing is extracted.
        If pNomeFile = "" Then PanelWait.Visible = False : Exit Sub

        lblFile.Text = System.IO.Path.GetFileName(pNomeFile)

        Dim DirTemp As String = System.IO.Path.GetFileName(pNomeFile)

        ' The folder name is the file name plus "_temp", so "casa.zip" gives "casa.zip_temp" under
        ' the second temp folder.
        DirTemp = System.IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), DirTemp) & "_temp"

        If Not System.IO.Directory.Exists(DirTemp) Then System.IO.Directory.CreateDirectory(DirTemp)

        Dim pathfile As String

        pathfile = System.IO.Path.Combine(DirTemp, "ProgettoCorrente.xml")
        ' These deletions ensure that an entry missing from this archive is not replaced by a
        ' leftover copy from an earlier preview.
        If System.IO.File.Exists(pathfile) Then System.IO.File.Delete(pathfile)

        pathfile = System.IO.Path.Combine(DirTemp, "relazione.rel")
        If System.IO.File.Exists(pathfile) Then System.IO.File.Delete(pathfile)

        pathfile = System.IO.Path.Combine(DirTemp, "ignew.xml")
        If System.IO.File.Exists(pathfile) Then System.IO.File.Delete(pathfile)

        CircularProgress1.Value = 10
        CircularProgress1.Refresh()
        Application.DoEvents()

        ' The progress ring advances by ten after each extraction.
        Strumenti.Zip.DecomprimiSingoloFile(DirTemp, pNomeFile, "ProgettoCorrente.xml")

        CircularProgress1.Value = 20
        CircularProgress1.Refresh()
        Application.DoEvents()

        Strumenti.Zip.DecomprimiSingoloFile(DirTemp, pNomeFile, "relazione.rel")

        CircularProgress1.Value = 30
        CircularProgress1.Refresh()
        Application.DoEvents()

        Strumenti.Zip.DecomprimiSingoloFile(DirTemp, pNomeFile, "ignew.xml")

        CircularProgress1.Value = 40
        CircularProgress1.Refresh()
        Application.DoEvents()

        Dim relazione_trovata As Boolean

        ' Whether relazione.rel is present decides between loading the project and showing invalid
        ' markers.
        relazione_trovata = System.IO.File.Exists(System.IO.Path.Combine(DirTemp, "relazione.rel"))

        pctImmagine.Image = Nothing
        pctImmagine.Tag = ""

        ' Ig1 is reset before loading, so an invalid archive does not leave the previous model in
        ' it.
        Ig1.IO_Nuovo()

        If relazione_trovata Then

            Dim R As New Archivi.clProgetto(DirTemp, False)
            R.Carica()

            If R.Immagine <> "" Then
                ' The image entry named by the project is extracted only when the project names
                ' one.
                Strumenti.Zip.DecomprimiSingoloFile(DirTemp, pNomeFile, R.Immagine)
                pctImmagine.SizeMode = PictureBoxSizeMode.Zoom
                pctImmagine.Image = Strumenti.Immagini.CaricaImmagine(System.IO.Path.Combine(DirTemp, R.Immagine))
                pctImmagine.Tag = R.Immagine
            End If

            Ig1.Visible = True
            CircularProgress1.Value = 50
            CircularProgress1.Refresh()
            Application.DoEvents()

            If System.IO.File.Exists(System.IO.Path.Combine(DirTemp, "ignew.xml")) Then
                ' The project is assigned before IO_CaricaFast reads the model.
                Ig1.progettoCorrente = R
                Ig1.IO_CaricaFast(System.IO.Path.Combine(DirTemp, "ignew.xml"))
                Ig1.Selezione_SelezionaTutto(False)
            Else
                ' non dovrei mai essere qua, perchè la commercio il file non viene salvato se il model non è valido
            End If

            CircularProgress1.Value = 60
            CircularProgress1.Refresh()
            Application.DoEvents()

            Ig1.Edificio_AggiornaControlli()
            Ig1.Zoom_Tutto()

            CircularProgress1.Value = 70
            CircularProgress1.Refresh()
            Application.DoEvents()

            'datiprogetto
            If R.Comune <> "" Then

                Dim nomeProvincia As String = String.Empty
                Dim nomeRegione As String = String.Empty

                Dim regioneid As Integer
                ' regioneid and nomeProvincia are filled through ByRef arguments, and the id is
                ' then turned into a region name.
                Archivi.Elementi.Comune.GetProvinciaRegione_SqlCE(Strumenti.Programma.Nome_db(), R.Comune, regioneid, nomeProvincia)

                nomeRegione = Archivi.Elementi.Comune.FromIdToRegione(regioneid)

                lblComune.Text = R.Comune & " (" & nomeProvincia & "), Regione " & nomeRegione

            Else
                lblComune.Text = "-"
            End If

            lblIndirizzo.Text = IIf(R.Indirizzo = "", "-", R.Indirizzo)
            lblNorma.Text = Archivi.clDati.DECRETO_Da_Enum_a_String(R.Decreto, True)

            If lblNorma.Text = "" Then
                ' An empty text from the decree conversion is replaced with the resource message.
                lblNorma.Text = My.Resources.Norma_non_più_in_vigore
            End If

            lblVersione.Text = R.VersioneTermolog.Trim

        Else
            ' Without relazione.rel, all four labels show the invalid marker and Ig1 is hidden.
            lblComune.Text = My.Resources._RELAZIONE_NON_VALIDA
            lblIndirizzo.Text = My.Resources._RELAZIONE_NON_VALIDA
            lblNorma.Text = My.Resources._RELAZIONE_NON_VALIDA
            lblVersione.Text = My.Resources._RELAZIONE_NON_VALIDA
            Ig1.Visible = False
        End If

        CircularProgress1.Value = 100
        CircularProgress1.Refresh()
        Application.DoEvents()

        PanelWait.Visible = False

    End Sub

    Public Sub New()

        InitializeComponent()
        ' The overlay starts hidden and becomes visible only while Mostra runs.
        PanelWait.Visible = False
        Ig1.Interfaccia_ModalitàViewer()
        PanelWait.Dock = DockStyle.Fill

    End Sub

End Class
