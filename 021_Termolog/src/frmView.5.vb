' Fills the form's archive list with opaque structures or windows read from the database. The list
' is filtered by the search box, sorted by the sort combo's index and grouped by favourite, cloud
' or glazing type. Thumbnails are drawn once as bitmap files in the images folder, named
' opaca-<id>.bmp or fin-<id>.bmp, and are reused on later runs while the file exists. The files
' are loaded into ImageList1 keyed by file name. Both drawing routines size their bitmap from
' ImageList1.ImageSize, so callers set that size before any drawing. All three routines share
' ListView1, ImageList1, nomeDB, progettoCorrente and folderTemp.
Imports System.IO
Imports System.Drawing
Imports System.Math
Imports System.Drawing.Imaging
Imports System.IO.Compression
Imports System.Security.Cryptography
Imports DevComponents
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Collections.ObjectModel

Imports Termolog.Archivi
Imports Termolog.Archivi.Elementi
Imports Termolog.Archivi.Draw
Imports Termolog.Strumenti
Imports Termolog.Strumenti.Formattazione
Imports System.Data.SqlServerCe


Partial Public Class frmView
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "proprietà"





#End Region



    Public Sub MostraElementiArchivio_Opache()
        ' Any error moves execution on to the next statement, so a missing column, group or image
        ' leaves the list partly filled instead of stopping the refresh.
        On Error Resume Next

        'meglio ricordarlo prima del begin
        Dim icnMode As Integer = ListView1.View

        ListView1.ShowGroups = True
        ListView1.BeginUpdate()

        ListView1.Columns(1).Text = "U [W/m²K]"
        ListView1.Columns(2).Text = "R [m²K/W]"
        ListView1.Columns(3).Text = "S [mm]"
        ListView1.Columns(4).Text = "C1 [kJ/m²K]"
        ListView1.Columns(5).Text = "C2 [kJ/m²K]"
        ListView1.Columns(6).Text = "YIE [W/m²K]"

        ListView1.Columns(1).TextAlign = HorizontalAlignment.Right
        ListView1.Columns(2).TextAlign = HorizontalAlignment.Right
        ListView1.Columns(3).TextAlign = HorizontalAlignment.Right
        ListView1.Columns(4).TextAlign = HorizontalAlignment.Right
        ListView1.Columns(5).TextAlign = HorizontalAlignment.Right
        ListView1.Columns(6).TextAlign = HorizontalAlignment.Right


        ' The first column takes whatever width the six 75-pixel columns (450) leave, minus the
        ' scroll bar and a 6-pixel margin; for a 800-wide list with a 17-pixel scroll bar that is
        ' 800-17-450-6 = 327.
        ListView1.Columns(0).Width = ListView1.Width - SystemInformation.VerticalScrollBarWidth - 450 - 6
        ListView1.Columns(1).Width = 75
        ListView1.Columns(2).Width = 75
        ListView1.Columns(3).Width = 75
        ListView1.Columns(4).Width = 75
        ListView1.Columns(5).Width = 75
        ListView1.Columns(6).Width = 75

        ListView1.Items.Clear()
        ListView1.Groups.Clear()
        Me.Cursor = Cursors.WaitCursor

        ' Group keys created here must match the keys used when each item is assigned below, since
        ' Groups(key) is looked up by name.
        If btnPreferito.Checked Then
            Dim lvgroup As New ListViewGroup("Preferite", "Preferite")
            ListView1.Groups.Add(lvgroup)

            lvgroup = New ListViewGroup("Strutture", "Strutture")
            ListView1.Groups.Add(lvgroup)
        Else
            Dim lvgroup As New ListViewGroup("Strutture", "Strutture")
            ListView1.Groups.Add(lvgroup)

            lvgroup = New ListViewGroup("Cloud", "Cloud")
            ListView1.Groups.Add(lvgroup)
        End If


        Dim sTesto As String = ""

        Dim cosa As clCollezioneOpache.ETIPOSTRUTTURA
        Dim cosaOrdine As clCollezioneOpache.E_ORDINAOPACHE

        ' FINESTRA, PONTE and PRECALCOLATA assign nothing, so cosa keeps its default, the zero
        ' value of the enum, and that is what the query receives.
        Select Case pCosa
            Case ETIPOSTRUTTURA.OPACA_COPERTURA
                cosa = clCollezioneOpache.ETIPOSTRUTTURA.COPERTURA

            Case ETIPOSTRUTTURA.OPACA_PARETE
                cosa = clCollezioneOpache.ETIPOSTRUTTURA.Parete

            Case ETIPOSTRUTTURA.OPACA_PAVIMENTO
                cosa = clCollezioneOpache.ETIPOSTRUTTURA.PAVIMENTO

            Case ETIPOSTRUTTURA.OPACA_SOFFITTO
                cosa = clCollezioneOpache.ETIPOSTRUTTURA.SOFFITTO

            Case ETIPOSTRUTTURA.OPACA_PORTA
                cosa = clCollezioneOpache.ETIPOSTRUTTURA.Porta

            Case ETIPOSTRUTTURA.OPACA_CASSONETTO
                cosa = clCollezioneOpache.ETIPOSTRUTTURA.OGGETTO

            Case ETIPOSTRUTTURA.VETRI
                cosa = clCollezioneOpache.ETIPOSTRUTTURA.VETRO

            Case ETIPOSTRUTTURA.FINESTRA

            Case ETIPOSTRUTTURA.PONTE

            Case ETIPOSTRUTTURA.PRECALCOLATA

        End Select

        ' Indexes 0 to 3 are the ascending sorts and 4 to 7 the same four sorts descending; any
        ' other index leaves cosaOrdine at its zero value.
        Select Case cmbOrdina_SelectedIndex()
            Case 0
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.Descrizione_asc

            Case 1
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.Trasmittanza_asc

            Case 2
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.id_asc

            Case 3
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.data_asc

            Case 4
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.Descrizione_desc

            Case 5
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.Trasmittanza_desc

            Case 6
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.id_desc

            Case 7
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.data_desc

        End Select

        Dim lstOpache As New clCollezioneOpache
        lstOpache.RetrieveFromDBFast(nomeDB, cosa, cosaOrdine, txtCercaGenerale.Text, False)

        If btnGrafica.Checked Then
            ' The list is emptied and resized before any thumbnail is drawn, because
            ' DisegnaStruttura_Opaca takes its bitmap size from ImageList1.ImageSize.
            ImageList1.Images.Clear()
            ImageList1.ImageSize = New Size(155, 125)

            Dim filePBMgia As ReadOnlyCollection(Of String)
            ' The pattern takes every top-level file starting with "opaca", so thumbnails from
            ' earlier runs are reused instead of redrawn.
            filePBMgia = My.Computer.FileSystem.GetFiles(Programma.Folder_Immagini, FileIO.SearchOption.SearchTopLevelOnly, "opaca*.bmp")

            If filePBMgia IsNot Nothing Then
                For Each e As String In filePBMgia
                    Dim ico As Image = Immagini.CaricaImmagine(e)

                    Dim iconName As String = System.IO.Path.GetFileName(e)
                    ' Keys are lower-cased; the key built per item below is "opaca-", digits and
                    ' ".bmp", already lower case, so the two match.
                    ImageList1.Images.Add(iconName.ToLower, ico)
                Next
            End If

        End If

        ' The value is raised before each item is built, so it reaches Maximum on the last item.
        ProgressBar1.Maximum = lstOpache.Count
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True

        ' When the check returns False, modo is True and the three thermal columns show "-" for
        ' every row.
        Dim modo = Not AbilitazioneCache.Cache.AbilitatoCerOPro(True)

        Dim testoNote As String = ""
        For i = 0 To lstOpache.Count - 1
            ProgressBar1.Value += 1: ProgressBar1.Refresh()

            Dim itm As New ListViewItem

            ' Example text: a wall named Muro, 300 mm thick, U 0.25 reads "Muro - S=300mm  -
            ' U=0.25 ", with digits set by FormatSpessori and FormatU.
            itm.Text = lstOpache(i).Nome & " - S=" & Format(lstOpache(i).Spessore, FormatSpessori) & "mm  - U=" & Format(lstOpache(i).U, FormatU) & " "

            If btnGrafica.Checked Then
                If ImageList1.Images.ContainsKey("opaca-" & lstOpache(i).Id.ToString & ".bmp") Then
                    itm.ImageKey = "opaca-" & lstOpache(i).Id.ToString & ".bmp"
                End If
            End If

            ' With favourites on, items split into Preferite and Strutture; otherwise into Cloud
            ' and Strutture, matching the groups created above.
            If btnPreferito.Checked Then
                If lstOpache(i).Preferito Then
                    itm.Group = ListView1.Groups("Preferite")
                Else
                    itm.Group = ListView1.Groups("Strutture")
                End If
            Else
                If lstOpache(i).Cloud Then
                    itm.Group = ListView1.Groups("Cloud")
                Else
                    itm.Group = ListView1.Groups("Strutture")
                End If
            End If
            itm.Name = "opache" & lstOpache(i).Id.ToString
            ' Five pipe-separated fields: Id, Tipo, U, Spessore, Note; Note is last, so it is the
            ' only field that may itself contain a pipe.
            itm.Tag = lstOpache(i).Id.ToString & "|" & lstOpache(i).Tipo & "|" & lstOpache(i).U.ToString & "|" & lstOpache(i).Spessore.ToString & "|" & lstOpache(i).Note

            itm.ToolTipText = lstOpache(i).Nome & My.Resources._Doppio_clic_per_modificare0
            If lstOpache(i).Note <> "" Then itm.ToolTipText &= vbNewLine & vbNewLine & lstOpache(i).Note

            itm.SubItems.Add(Format(lstOpache(i).U, FormatU))
            ' The R column is the reciprocal of U, so U = 0.25 gives R = 4.
            itm.SubItems.Add(Format(1 / lstOpache(i).U, FormatR))
            itm.SubItems.Add(Format(lstOpache(i).Spessore, FormatSpessori))


            ' A NaN value, or modo True, shows "-" instead of a number; the same rule applies to
            ' C2 and YIE below.
            If Double.IsNaN(lstOpache(i).Sfasamento_C1) OrElse modo Then
                itm.SubItems.Add("-")
            Else
                itm.SubItems.Add(Format(lstOpache(i).Sfasamento_C1, FormatCapacita))
            End If

            If Double.IsNaN(lstOpache(i).Sfasamento_C2) OrElse modo Then
                itm.SubItems.Add("-")
            Else
                itm.SubItems.Add(Format(lstOpache(i).Sfasamento_C2, FormatCapacita))
            End If

            If Double.IsNaN(lstOpache(i).Sfasamento_Y12_Modulo) OrElse modo Then
                itm.SubItems.Add("-")
            Else
                itm.SubItems.Add(Format(lstOpache(i).Sfasamento_Y12_Modulo, FormatU))
            End If
            ' SubItems(0) is the item's own text, so index 1 is the U column, which carries the
            ' note as its Tag.
            itm.SubItems(1).Tag = (lstOpache(i).Note)


            ListView1.Items.Add(itm)

            If btnGrafica.Checked Then
                ' A thumbnail is drawn only when none exists yet; existing files were loaded by
                ' the scan above.
                If DisegnaStruttura_Opaca(lstOpache(i).Id) Then
                    'crea l'icona
                    Dim nfile As String = System.IO.Path.Combine(Programma.Folder_Immagini, "opaca-" & lstOpache(i).Id.ToString & ".bmp")
                    ' The new image goes to the end of the ImageList, so Count - 1 is its index.
                    ImageList1.Images.Add("opaca-" & lstOpache(i).Id.ToString & ".bmp", Immagini.CaricaImmagine(nfile))
                    ' itm.ImageList is reached through the ListView, so this only works because
                    ' the item was added to ListView1 just before.
                    itm.ImageIndex = itm.ImageList.Images.Count - 1
                End If
            End If

        Next
        ProgressBar1.Visible = False


        ListView1.EndUpdate()
        ' Restores the view mode read before BeginUpdate.
        ListView1.View = icnMode
        Me.Cursor = Cursors.Arrow
    End Sub


    ''' <summary>
    ''' Draws a structure's thumbnail into the images folder only when the id is positive and no
    ''' file exists yet. It returns True only when the structure loads and the save succeeds, which
    ''' tells the caller to add a new image. The bitmap takes the current ImageList1.ImageSize, so
    ''' the size must be set before this is called.
    ''' </summary>
    Private Function DisegnaStruttura_Opaca(ByVal id As Long) As Boolean
        ' Errors from loading and drawing are skipped here; only the Save result is checked below.
        On Error Resume Next

        Dim spessore As Single = 0.5

        If (id <= 0) Or (IO.File.Exists(IO.Path.Combine(Programma.Folder_Immagini, "opaca-" & id.ToString & ".bmp"))) Then
            Return False
        End If

        Dim maxH As Single

        Dim maxL As Single = (ImageList1.ImageSize.Width)
        maxH = (ImageList1.ImageSize.Height)
        ' The bitmap is 24-bit RGB and cleared to white, so areas Disegna leaves untouched stay
        ' white in the saved file.
        Dim bm As New Bitmap(maxL, maxH, PixelFormat.Format24bppRgb)

        Dim g As Graphics = Graphics.FromImage(bm)
        g.Clear(Color.White)

        Dim [dO] As New DrawOpaca(progettoCorrente, folderTemp)
        [dO].RetrieveFromId(nomeDB, CInt(id), False, Nothing)

        [dO].DrawFreccia = False
        [dO].Ghost = False
        [dO].NoFill = False
        [dO].Colore = Color.Gray
        [dO].OverRideColor = False
        [dO].Disegna(g, New Rectangle(0, 0, maxL, maxH), 0.75, False, False)
        g.Dispose()
        ' An empty Tipo means the structure did not load and nothing was drawn, so no blank
        ' thumbnail is saved.
        Dim disegnata As Boolean = ([dO].Tipo <> "")
        ' Clearing here means Err.Number at the return reflects only the Save, so a failed write
        ' returns False even though the structure was drawn.
        Err.Clear()
        If disegnata Then bm.Save(IO.Path.Combine(Programma.Folder_Immagini, "opaca-" & id & ".bmp"))
        bm.Dispose()
        ' True requires both a loaded structure and a successful save.
        Return disegnata AndAlso Err.Number = 0
    End Function


    Public Sub MostraElementiArchivio_Finestre()
        ' Errors move execution on to the next statement, as in the opaque-structure list.
        On Error Resume Next

        'meglio ricordarlo prima del begin
        Dim icnMode As Integer = ListView1.View

        ListView1.ShowGroups = True
        ListView1.BeginUpdate()

        ListView1.Columns(1).Text = "U [W/m²K]"
        ListView1.Columns(2).Text = My.Resources.Area_m

        ListView1.Columns(1).TextAlign = HorizontalAlignment.Right
        ListView1.Columns(2).TextAlign = HorizontalAlignment.Right

        ' Only two data columns are shown, so 200 is taken from the width and columns 3 to 6 are
        ' hidden by a width of 0; an 800-wide list with a 17-pixel scroll bar gives 800-17-200-6 =
        ' 577.
        ListView1.Columns(0).Width = ListView1.Width - SystemInformation.VerticalScrollBarWidth - 200 - 6
        ListView1.Columns(1).Width = 100
        ListView1.Columns(2).Width = 100
        ListView1.Columns(3).Width = 0
        ListView1.Columns(4).Width = 0
        ListView1.Columns(5).Width = 0
        ListView1.Columns(6).Width = 0

        ListView1.Items.Clear()
        ListView1.Groups.Clear()
        Me.Cursor = Cursors.WaitCursor

        Dim lvgroup As ListViewGroup
        ' The Preferite group exists only when the favourite toggle is on, which is also the only
        ' case in which items are moved into it below.
        If btnPreferito.Checked Then
            lvgroup = New ListViewGroup("Preferite", "Preferite")
            ListView1.Groups.Add(lvgroup)
        End If

        lvgroup = New ListViewGroup("V0", "Vetro singolo")
        ListView1.Groups.Add(lvgroup)

        lvgroup = New ListViewGroup("V1", "Doppio vetro normale")
        ListView1.Groups.Add(lvgroup)

        lvgroup = New ListViewGroup("V2", "Doppio vetro con rivestimento basso-emissivo")
        ListView1.Groups.Add(lvgroup)

        lvgroup = New ListViewGroup("V3", "Triplo vetro normale")
        ListView1.Groups.Add(lvgroup)

        lvgroup = New ListViewGroup("V4", "Triplo vetro con doppio rivestimento basso-emissivo")
        ListView1.Groups.Add(lvgroup)

        lvgroup = New ListViewGroup("V5", "Doppia finestra")
        ListView1.Groups.Add(lvgroup)

        ' "V" is the fallback group for glazing indexes that have no V0 to V5 group.
        lvgroup = New ListViewGroup("V", "Vetro non identificato")
        ListView1.Groups.Add(lvgroup)


        Dim cosaOrdine As clCollezioneOpache.E_ORDINAOPACHE

        Select Case cmbOrdina_SelectedIndex()
            Case 0
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.Descrizione_asc

            Case 1
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.Trasmittanza_asc

            Case 2
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.id_asc

            Case 3
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.data_asc

            Case 4
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.Descrizione_desc

            Case 5
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.Trasmittanza_desc

            Case 6
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.id_desc

            Case 7
                cosaOrdine = clCollezioneOpache.E_ORDINAOPACHE.data_desc

        End Select

        Dim lstFinestre As New clCollezioneFinestre(folderTemp)
        lstFinestre.RetrieveFromDB(nomeDB, progettoCorrente, cosaOrdine, txtCercaGenerale.Text, False, False)

        ' Missing thumbnails are drawn before the ImageList is filled, so the file scan below
        ' already finds them.
        For i = 0 To lstFinestre.Count - 1
            If Not IO.File.Exists(IO.Path.Combine(Programma.Folder_Immagini, "fin-" & lstFinestre(i).Id.ToString & ".bmp")) Then
                disegnaStruttura_Finestra(lstFinestre(i).Id)
            End If
        Next

        ImageList1.Images.Clear()
        ImageList1.ImageSize = New Size(155, 125)

        Dim filePBM As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Programma.Folder_Immagini, FileIO.SearchOption.SearchTopLevelOnly, "fin*.bmp")
        If filePBM IsNot Nothing Then
            For Each e As String In filePBM
                Dim ico As Image = Immagini.CaricaImmagine(e)

                Dim iconName As String = System.IO.Path.GetFileName(e)
                ' Keys are the file names as found, not lower-cased, unlike the opaque-structure
                ' list.
                ImageList1.Images.Add(iconName, ico)
            Next
        End If

        For i = 0 To lstFinestre.Count - 1
            Dim itm As New ListViewItem

            ' The group key is "V" plus the glazing index, so index 2 gives "V2"; an index with no
            ' group, such as 7, returns Nothing and falls back to "V".
            Dim grp As ListViewGroup = ListView1.Groups("V" & lstFinestre(i).primoCoeffTrasmSolare.indexTipoVetro.ToString)
            If grp Is Nothing Then
                grp = ListView1.Groups("V")
            End If
            itm.Group = grp

            ' For sort indexes 1 and 5 the second text line shows the glazed area Ag, and for all
            ' others it shows U.
            If cmbOrdina_SelectedIndex() = 1 Or cmbOrdina_SelectedIndex() = 5 Then
                itm.Text = lstFinestre(i).Nome & vbCrLf & "A=" & Format(lstFinestre(i).primoGeometria.Ag, "0.00") & "m² "
            Else
                itm.Text = lstFinestre(i).Nome & vbCrLf & "U=" & Format(lstFinestre(i).U, FormatU) & " "
            End If

            ' ImageKey is the file's name, which is the key it was added under in the ImageList.
            For j = 0 To filePBM.Count - 1
                If System.IO.Path.GetFileName(filePBM(j)) = "fin-" & lstFinestre(i).Id.ToString & ".bmp" Then
                    itm.ImageKey = System.IO.Path.GetFileName(filePBM(j))
                    Exit For
                End If
            Next

            ' Favourites override the glazing group only when the toggle is on.
            If lstFinestre(i).Preferito = True And btnPreferito.Checked Then
                itm.Group = ListView1.Groups("Preferite")
            End If

            itm.Name = "finestre" & lstFinestre(i).Id.ToString
            ' Same five-field layout as the opaque list, with 0 in the Tipo and Spessore
            ' positions.
            itm.Tag = lstFinestre(i).Id.ToString & "|0|" & lstFinestre(i).U.ToString & "|0|" & lstFinestre(i).Note

            itm.ToolTipText = lstFinestre(i).Nome & My.Resources._Doppio_clic_per_modificare0
            itm.SubItems.Add(Format(lstFinestre(i).U, FormatU))

            itm.SubItems.Add(Format(lstFinestre(i).primoGeometria.Ag, "0.00"))

            ListView1.Items.Add(itm)

            ' Windows whose file already exists return at once; only one that failed earlier is
            ' tried again, and its image is not in ImageList1 until the list is rebuilt.
            disegnaStruttura_Finestra(lstFinestre(i).Id)

        Next

        ListView1.EndUpdate()
        ListView1.View = icnMode
        ' When the list is empty, TopItem is Nothing and the resulting error is skipped by On
        ' Error Resume Next.
        If ListView1.View = View.Details Then ListView1.TopItem.EnsureVisible()

        Me.Cursor = Cursors.Arrow
    End Sub


    Private Sub disegnaStruttura_Finestra(ByVal id As Long)
        On Error Resume Next

        Dim spessore As Single = 0.5

        ' A non-positive id or an existing file skips drawing, so each window is drawn at most
        ' once while its file exists.
        If (id <= 0) Or (File.Exists(IO.Path.Combine(Programma.Folder_Immagini, "fin-" & id & ".bmp"))) Then
            Exit Sub
        End If


        Dim maxH As Single

        Dim maxL As Single = (ImageList1.ImageSize.Width)
        maxH = (ImageList1.ImageSize.Height)
        ' As for opaque structures, the bitmap takes the current ImageList1 size and starts white.
        Dim bm As New Bitmap(maxL, maxH, PixelFormat.Format24bppRgb)

        Dim g As Graphics = Graphics.FromImage(bm)
        g.Clear(Color.White)

        Dim fin As New Archivi.Elementi.Finestra(nomeDB, progettoCorrente, folderTemp)
        fin.RetrieveFromId(nomeDB, CInt(id), Nothing)

        ' FinestraPerDisegno loads the window by id itself and draws it across the full bitmap.
        Dim DisFinestra As New Archivi.Elementi.FinestraPerDisegno(CInt(id), nomeDB, progettoCorrente, folderTemp)
        DisFinestra.disegna(g, maxL, maxH, False, False, True)
        ' Another Id means the window did not load and nothing was drawn, so no blank thumbnail
        ' is saved.
        Dim disegnata As Boolean = (DisFinestra.Id = id)

        DisFinestra = Nothing

        g.Dispose()
        ' No return value is given, so a failed save is not reported; the caller only sees whether
        ' the file exists later.
        If disegnata Then bm.Save(IO.Path.Combine(Programma.Folder_Immagini, "fin-" & id & ".bmp"))
        bm.Dispose()
    End Sub

End Class
