' Shows a grid of thumbnails in FlowLayoutPanel1 in one of two modes: Livelli_ShowCase draws one
' image per building level, and DXF_ShowCase draws one tile per DXF layer of the current level
' plus a leading all-layers tile. Both modes first call SvuotaPannello to dispose the previous
' tiles. In DXF mode each tile carries a Visible and a Snap checkbox whose Tag pairs A or B with
' the layer index. The link labels only toggle these boxes; nothing reaches edificio until
' DXF_CopyShowCase runs through Button1. IG1 must be assigned before any handler runs, and each
' action ends with IG1.Aggiorna to redraw.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal

Namespace TERMOLOG.IG
Public Class ctrShowCase

    Public Property Modificato As Boolean
    Public Property IG1 As IG
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub
    ''' <summary>
    ''' Ticks the Snap box (tag B) of every layer tile and leaves the Visible boxes alone. Only the
    ''' checkboxes change; the layers receive the value later, in DXF_CopyShowCase.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkShowCase_SnapTuttiLivelli.LinkClicked
        On Error Resume Next

        For i = 0 To FlowLayoutPanel1.Controls.Count - 1

            For j As Integer = 0 To FlowLayoutPanel1.Controls(i).Controls.Count - 1
                If TypeOf FlowLayoutPanel1.Controls(i).Controls(j) Is CheckBox Then
                    Dim cTag As String() = Split(FlowLayoutPanel1.Controls(i).Controls(j).Tag.ToString(), "|")
                    Dim ch As CheckBox = FlowLayoutPanel1.Controls(i).Controls(j)
                    ' Compares the index part of the tag with zero, which skips the leading
                    ' all-layers tile because its tags end in -1.
                    If cTag(1) >= 0 Then
                        If cTag(0) = "A" Then
                        Else
                            ch.Checked = True
                        End If
                    End If

                End If
            Next

        Next

    End Sub
    ''' <summary>
    ''' Same walk as the handler above, but it clears the Snap boxes instead of ticking them.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkShowCase_SnapNessunLivello.LinkClicked
        On Error Resume Next

        For i = 0 To FlowLayoutPanel1.Controls.Count - 1

            For j As Integer = 0 To FlowLayoutPanel1.Controls(i).Controls.Count - 1
                If TypeOf FlowLayoutPanel1.Controls(i).Controls(j) Is CheckBox Then
                    Dim cTag As String() = Split(FlowLayoutPanel1.Controls(i).Controls(j).Tag.ToString(), "|")
                    Dim ch As CheckBox = FlowLayoutPanel1.Controls(i).Controls(j)
                    If cTag(1) >= 0 Then
                        If cTag(0) = "A" Then
                        Else
                            ch.Checked = False
                        End If
                    End If

                End If
            Next

        Next


    End Sub
    ''' <summary>
    ''' Ticks the Visible box (tag A) of every layer tile, leaving the Snap boxes and the leading
    ''' tile untouched.
    ''' </summary>
    Private Sub LinkLabel4_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkShowCase_TuttiLayerVisibili.LinkClicked
        On Error Resume Next

        For i = 0 To FlowLayoutPanel1.Controls.Count - 1

            For j As Integer = 0 To FlowLayoutPanel1.Controls(i).Controls.Count - 1
                If TypeOf FlowLayoutPanel1.Controls(i).Controls(j) Is CheckBox Then
                    Dim cTag As String() = Split(FlowLayoutPanel1.Controls(i).Controls(j).Tag.ToString(), "|")
                    Dim ch As CheckBox = FlowLayoutPanel1.Controls(i).Controls(j)
                    If cTag(1) >= 0 Then
                        If cTag(0) = "A" Then
                            ch.Checked = True
                        Else
                        End If
                    End If

                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Clears the Visible box of every layer tile; Snap boxes keep their state.
    ''' </summary>
    Private Sub LinkLabel5_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linkShowCase_TuttiLayerNonVisibili.LinkClicked

        On Error Resume Next

        For i As Integer = 0 To FlowLayoutPanel1.Controls.Count - 1

            For j As Integer = 0 To FlowLayoutPanel1.Controls(i).Controls.Count - 1
                If TypeOf FlowLayoutPanel1.Controls(i).Controls(j) Is CheckBox Then
                    Dim cTag As String() = Split(FlowLayoutPanel1.Controls(i).Controls(j).Tag.ToString(), "|")
                    Dim ch As CheckBox = FlowLayoutPanel1.Controls(i).Controls(j)
                    If cTag(1) >= 0 Then
                        If cTag(0) = "A" Then
                            ch.Checked = False
                        End If
                    End If


                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Closes without applying: checkbox changes are not copied, and the tab stored in
    ''' IG1.pLastSelectedIndex is selected again.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        On Error Resume Next
        IG1.DXF_CloseShowCase()
        IG1.TabControlAdv1.SelectedIndex = IG1.pLastSelectedIndex
        IG1.Aggiorna()
    End Sub
    ''' <summary>
    ''' Applies the show case: it closes through IG1 and then copies the checkbox states into the
    ''' current level's layers.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        IG1.DXF_CloseShowCase()
        DXF_CopyShowCase()
    End Sub
    ''' <summary>
    ''' Each colour swatch switches the current level's DXF background to one grey tone taken from
    ''' the clicked swatch's BackColor. It then applies the checkboxes through Button1, like the
    ''' apply button.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click, PictureBox4.Click, PictureBox3.Click, PictureBox2.Click, PictureBox7.Click, PictureBox6.Click, PictureBox1.Click
        On Error Resume Next
        edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.UsaColoreGrigio = True
        edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ColoreGrigio = sender.backcolor
        Button1.PerformClick()
        IG1.Aggiorna()
    End Sub
    ''' <summary>
    ''' Turns the single-tone background back off and applies the checkboxes the same way.
    ''' </summary>
    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        On Error Resume Next
        edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.UsaColoreGrigio = False
        Button1.PerformClick()
        IG1.Aggiorna()
    End Sub
    ''' <summary>
    ''' Hovering over a swatch gives it focus.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(sender As Object, e As EventArgs) Handles PictureBox1.MouseMove, PictureBox7.MouseMove, PictureBox6.MouseMove, PictureBox5.MouseMove, PictureBox4.MouseMove, PictureBox3.MouseMove, PictureBox2.MouseMove
        On Error Resume Next
        sender.focus()
    End Sub
    Private Sub InitForm()

    End Sub
    Public Sub New_Load()

    End Sub
    Private Sub Mostra()


    End Sub
    Private Sub Registra()

    End Sub
    Private Sub SvuotaPannello()
        ' Takes a snapshot into an array first, because Controls.Clear empties the collection
        ' being read.
        Dim vecchi As Control() = FlowLayoutPanel1.Controls.Cast(Of Control)().ToArray()
        FlowLayoutPanel1.Controls.Clear()
        For Each c As Control In vecchi
            ' Tiles are either bare picture boxes (levels mode) or panels holding one (DXF mode),
            ' so both the children and the control itself are collected.
            Dim pbs As New List(Of PictureBox)(c.Controls.OfType(Of PictureBox)())
            If TypeOf c Is PictureBox Then pbs.Add(DirectCast(c, PictureBox))
            For Each pb As PictureBox In pbs
                ToolTip1.SetToolTip(pb, Nothing)
                ' Detaches the image before disposing it, so the box never paints a disposed
                ' bitmap.
                If pb.Image IsNot Nothing Then
                    Dim img As Image = pb.Image
                    pb.Image = Nothing
                    img.Dispose()
                End If
            Next
            c.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Builds the levels mode: each level is rendered in turn into IG1.D2DImpianto, saved as a JPG
    ''' and loaded back as a thumbnail. The close panel is shown and the colour swatches are hidden.
    ''' </summary>
    Public Sub Livelli_ShowCase()
        On Error Resume Next


        PanelClose.Visible = True
        PanelColors.Visible = False
        Me.Cursor = Cursors.WaitCursor


        SvuotaPannello()
        Application.DoEvents()

        ' The view origin, extents and scale are saved here and restored after the loop, so the
        ' drawing returns to the view it had before the thumbnails were made.
        Dim mox As Single = edificio.OxZ
        Dim mdx As Single = edificio.Dx

        Dim moy As Single = edificio.OyZ
        Dim mdy As Single = edificio.Dy

        Dim msc As Single = edificio.Scala

        ' Aims at about five tiles per row, each 10 pixels narrower than a fifth of the panel
        ' width.
        Dim mLato As Single = FlowLayoutPanel1.Width / 5 - 10

        FlowLayoutPanel1.AutoScroll = True
        For i As Integer = 0 To edificio.Livelli.Count - 1

            Dim p As New PictureBox
            ' Height keeps the drawing surface's aspect ratio, e.g. a 1000-wide panel gives a side
            ' of 190, and a 800x400 surface then gives a 190x95 tile.
            p.Size = New Size(mLato, mLato * IG1.D2DImpianto.Height / IG1.D2DImpianto.Width)
            p.Name = "dxf" & (FlowLayoutPanel1.Controls.Count + 1)
            p.BorderStyle = BorderStyle.None
            p.BackColor = Color.White
            p.Cursor = Cursors.Hand
            p.Tag = i
            ToolTip1.SetToolTip(p, My.Resources.Resources.Clicca_per_visualizzare_questo)

            ' Selecting level i and zooming to fit makes the next saved image show only that level
            ' at full extent.
            IG1.p_idLivelloCorrente = i
            IG1.Zoom_Tutto()

            Application.DoEvents()

            ' One file per level index in the images folder, overwritten on each call.
            Dim imgFile As String = IO.Path.Combine(Strumenti.Programma.Folder_Immagini(), "live_log_" & i.ToString & ".jpg")
            IG1.D2DImpianto.SalvaJPG(imgFile)

            p.SizeMode = PictureBoxSizeMode.StretchImage
            p.Image = Strumenti.Immagini.CaricaImmagineThumb(imgFile, New Rectangle(0, 0, p.Size.Width, p.Size.Height))

            AddHandler p.Click, AddressOf Livelli_PictureboxClick
            FlowLayoutPanel1.Controls.Add(p)
        Next
        ' Resets the forced level to -1 once all levels are drawn, before the saved view values
        ' are put back.
        IG1.p_idLivelloCorrente = -1
        edificio.OxZ = mox
        edificio.Dx = mdx
        edificio.OyZ = moy
        edificio.Dy = mdy

        edificio.Scala = msc

        IG1.Aggiorna()
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' The tile's Tag is the level index and is used directly as the tab index, so tabs are
    ''' expected to follow level order. The show case is closed after the redraw.
    ''' </summary>
    Private Sub Livelli_PictureboxClick(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim i As Integer = sender.tag()
        FlowLayoutPanel1.Tag = i
        IG1.TabControlAdv1.SelectedIndex = i
        IG1.Aggiorna()
        IG1.DXF_CloseShowCase()
    End Sub
    ''' <summary>
    ''' Builds the DXF mode for the level in IG1.Livelli_LivelloCorrente. Nothing is added when the
    ''' level has no DXF background or the background has no layers.
    ''' </summary>
    Public Sub DXF_ShowCase()
        On Error Resume Next

        PanelClose.Visible = False
        PanelColors.Visible = True
        Me.Cursor = Cursors.WaitCursor


        SvuotaPannello()
        Application.DoEvents()


        ' Square tiles, about six per row.
        Dim mLato As Single = FlowLayoutPanel1.Width / 6 - 10

        FlowLayoutPanel1.AutoScroll = True
        If edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF IsNot Nothing Then
            If edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF.Count > 0 Then
                ' Starts at -1 to add the all-layers tile first; DXF_CopyShowCase depends on that
                ' tile coming before every layer tile.
                For indiceLayerDXF As Integer = -1 To edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF.Count - 1

                    Dim p As New PictureBox
                    p.Size = New Size(mLato, mLato)
                    p.Name = "dxf" & (FlowLayoutPanel1.Controls.Count + 1)
                    p.BorderStyle = BorderStyle.None
                    p.BackColor = Color.White
                    p.Cursor = Cursors.Hand
                    p.Tag = indiceLayerDXF
                    If indiceLayerDXF = -1 Then
                        ToolTip1.SetToolTip(p, My.Resources.Resources.Clicca_per_accendere_tutti_i_l)
                    Else
                        ToolTip1.SetToolTip(p, My.Resources.Resources.Clicca_per_accendere_solo_ques)
                    End If

                    AddHandler p.MouseUp, AddressOf DXF_PictureboxClick

                    ' The drawing is read from the temp folder under the background's file name,
                    ' not from the stored path.
                    Dim f As String = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.FileName))
                    ' An empty layer name is passed for the leading tile, and a layer name for
                    ' each layer tile.
                    If indiceLayerDXF = -1 Then
                        Strumenti.DXFViewer.DXFDisegnaBis(p, f, "")
                    Else
                        Strumenti.DXFViewer.DXFDisegnaBis(p, f, edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF(indiceLayerDXF).Nome)
                    End If

                    Dim pn As New Panel
                    pn.Size = New Size(mLato, mLato + 25)
                    p.Dock = DockStyle.Top

                    pn.Controls.Add(p)

                    Dim ch As New CheckBox
                    ch.AutoSize = True
                    ch.Tag = "A|" & indiceLayerDXF.ToString
                    ch.Text = "Visibile"
                    ' The leading tile's boxes always start unchecked; they act as master switches
                    ' when the selection is applied.
                    If indiceLayerDXF > -1 Then ch.Checked = edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF(indiceLayerDXF).Visibile
                    ch.Location = New Drawing.Point(1, mLato)
                    Dim ml As Single = ch.Width
                    pn.Controls.Add(ch)

                    ch = New CheckBox
                    ch.AutoSize = True
                    ch.Tag = "B|" & indiceLayerDXF.ToString
                    ch.Text = "Snap"
                    If indiceLayerDXF > -1 Then ch.Checked = edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF(indiceLayerDXF).Snap
                    ' Placed 5 pixels to the right of the Visible box, using the width it had
                    ' before being added to the panel.
                    ch.Location = New Drawing.Point(5 + ml, mLato)
                    pn.Controls.Add(ch)

                    FlowLayoutPanel1.Controls.Add(pn)
                Next
            End If
        End If
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Copies each layer tile's checkboxes into ListaLayerDXF by the index in its tag. The redraw
    ''' after the copy always runs, even when the copy is skipped.
    ''' </summary>
    Public Sub DXF_CopyShowCase()
        On Error Resume Next
        ' DXF_PictureboxClick sets the tag to A to skip the copy, so the visibility it has just
        ' set is not overwritten by the old checkbox states.
        If Button1.Tag = "" Then

            Dim v As Boolean, s As Boolean


            For i = 0 To FlowLayoutPanel1.Controls.Count - 1

                For j As Integer = 0 To FlowLayoutPanel1.Controls(i).Controls.Count - 1
                    If TypeOf FlowLayoutPanel1.Controls(i).Controls(j) Is CheckBox Then
                        Dim cTag As String() = Split(FlowLayoutPanel1.Controls(i).Controls(j).Tag.ToString(), "|")
                        Dim ch As CheckBox = FlowLayoutPanel1.Controls(i).Controls(j)
                        If cTag(1) >= 0 Then
                            If cTag(0) = "A" Then
                                ' v and s come from the leading tile, visited first. When its box
                                ' is ticked, every layer's box in that column is forced on before
                                ' its value is stored, e.g. a ticked master Visible makes all
                                ' layers visible.
                                If v Then
                                    ch.Checked = True
                                End If
                                edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF(cTag(1)).Visibile = ch.Checked
                            Else
                                If s Then
                                    ch.Checked = True
                                End If
                                edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF(cTag(1)).Snap = ch.Checked
                            End If
                        Else
                            ' Only the leading tile reaches here; its states are read but not
                            ' stored on any layer.
                            If cTag(0) = "A" Then
                                v = ch.Checked
                            Else
                                s = ch.Checked
                            End If
                        End If

                    End If
                Next
            Next
        End If
        IG1.Layers_Mostra()

        IG1.D2DImpianto.invalidateBufferedGraphics()
        IG1.Aggiorna(False)


    End Sub
    ''' <summary>
    ''' Left mouse button only. The leading tile (Tag -1) makes every layer visible and turns off
    ''' the grey tone; any other tile shows only its own layer.
    ''' </summary>
    Private Sub DXF_PictureboxClick(sender As Object, e As MouseEventArgs)
        On Error Resume Next
        Dim b As Integer = sender.tag
        If e.Button = MouseButtons.Left Then
            If b < 0 Then
                For i As Integer = 0 To edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF.Count - 1
                    edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF(i).Visibile = True
                Next
                edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.UsaColoreGrigio = False
            Else
                For i As Integer = 0 To edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF.Count - 1
                    edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF(i).Visibile = False
                Next
                edificio.Livelli(IG1.Livelli_LivelloCorrente).SfondoDXF.ListaLayerDXF(b).Visibile = True
            End If
            ' Applies through Button1 with the copy skipped, then clears the tag so a normal
            ' Button1 click copies again.
            Button1.Tag = "A"
            Button1.PerformClick()
            Button1.Tag = ""
        Else
        End If

    End Sub

End Class
End Namespace
