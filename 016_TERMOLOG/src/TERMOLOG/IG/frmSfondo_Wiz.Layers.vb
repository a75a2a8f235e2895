' Lets the user pick a CAD drawing or raster image as a background, then choose which of its
' layers map to walls, windows, floors, ceilings and other structures. Sfoglia stores the chosen
' full path in Label3.Tag and passes it to Analizza, which converts a DWG through an external tool
' when needed, fills every layer combo and draws a preview. Label3.Tag stays the shared key that
' the preview, the WizardPage3 thumbnails and the check-box handlers all read. Each structure
' check box shows its combo, preselects an entry and recomputes which shared options are visible
' or enabled; Finish runs Importa and closes with OK.
Imports System.IO
Imports WW.Cad.Model.Tables
Imports WW.Cad.Model.Entities
Imports WW.Cad.IO
Imports WW.Math
Imports system.Drawing.Drawing2D
Imports System.Data.SqlServerCe
Imports WW.Cad.Model
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports WW.Cad.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Viewer
Imports TERMOLOG.Archivi.DXF
Imports TERMOLOG.Archivi.DWG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Legacy

Imports Kaliko.ImageLibrary
Imports System.ComponentModel
Imports TERMOLOG.Strumenti
Imports devDept.Eyeshot
Namespace TERMOLOG.IG
Partial Public Class frmSfondo_Wiz
    Inherits RensaTra.LogicalForm

    Private Sub chklayer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chklayer.CheckedChanged
        On Error Resume Next
        ' A non-empty Tag on chklayer makes this handler skip the redraw; otherwise the preview is
        ' rebuilt from the full path kept in Label3.Tag.
        If sender.tag <> "" Then Exit Sub
        AnteprimaDXF(Label3.Tag)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColore.Click
        On Error Resume Next
        Dim Colore As New System.Windows.Forms.ColorDialog
        ' The dialog opens on the current button colour, and the chosen colour is kept only as the
        ' button's BackColor.
        Colore.Color = btnColore.BackColor 'setto il colore del btnColore.Color
        If Colore.ShowDialog() = Windows.Forms.DialogResult.OK Then
            btnColore.BackColor = Colore.Color 'setto la proprieta BackColor del btnColore.Color
        End If

    End Sub

    Private Sub CheckBox1_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkUnicoColore.CheckedChanged
        ' The colour button is usable only while the single-colour option is on.
        btnColore.Enabled = chkUnicoColore.Checked
    End Sub
    Private Function CalcolaCheck() As Boolean
        ' True when at least one structure layer option is checked; its result drives
        ' chkAssociaAuto.Enabled, which chkAssociaAuto_EnabledChanged copies to
        ' chkLeggiStruttureDaFile.
        Return chkLayers_Finestre.Checked Or chkLayers_Muri.Checked Or chkLayers_Pavimenti.Checked Or chkLayers_Soffitti.Checked Or chkLayers_Fili.Checked Or chkLayers_Porte.Checked Or chklayers_Ostacoli.Checked Or chkLayers_aggettiH.Checked
    End Function
    Private Sub chkLayers_Muri_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLayers_Muri.CheckedChanged
        On Error Resume Next

        cmbLayers_Muri.Visible = sender.checked
        chkAssociaAuto.Enabled = CalcolaCheck()

        ' The wires option and its combo depend on walls: the combo shows only when both walls and
        ' wires are checked.
        cmbLayers_Fili.Visible = chkLayers_Muri.Checked AndAlso chkLayers_Fili.Checked
        chkLayers_Fili.Visible = chkLayers_Muri.Checked

        chkLayers_pilastri.Enabled = chkLayers_Muri.Checked
        cmbLayers_Pilastri.Enabled = chkLayers_Muri.Checked

        ' Turning walls off also unchecks pillars, so no pillar layer stays selected without
        ' walls.
        If Not chkLayers_Muri.Checked Then chkLayers_pilastri.Checked = False

        ' PreImposta selects the first entry only if nothing is selected yet; after RiempiLayers
        ' that first entry is the first layer whose name contains the filter word.
        If chkLayers_Muri.Checked = True Then PreImposta(cmbLayers_Muri)
        altrichek()

    End Sub

    Private Sub chkLayers_Finestre_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLayers_Finestre.CheckedChanged
        On Error Resume Next
        cmbLayers_Finestre.Visible = sender.checked
        chkAssociaAuto.Enabled = CalcolaCheck()

        If chkLayers_Finestre.Checked = True Then PreImposta(cmbLayers_Finestre)
        altrichek()

    End Sub

    Private Sub chkLayers_Pavimenti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLayers_Pavimenti.CheckedChanged
        On Error Resume Next
        chkAssociaAuto.Enabled = CalcolaCheck()
        cmbLayers_Pavimenti.Visible = sender.checked
        If chkLayers_Pavimenti.Checked = True Then PreImposta(cmbLayers_Pavimenti)
        altrichek()
    End Sub

    Private Sub chkLayers_Soffitti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLayers_Soffitti.CheckedChanged
        On Error Resume Next
        cmbLayers_Soffitti.Visible = sender.checked
        chkAssociaAuto.Enabled = CalcolaCheck()
        ' The roof-line option and the minimum-height field belong to ceilings and are shown only
        ' while ceilings are checked.
        chkLayers_FiloCopertura.Visible = chkLayers_Soffitti.Checked
        cmbLayers_FiloCopertura.Visible = chkLayers_Soffitti.Checked
        LabelHMin.Visible = chkLayers_Soffitti.Checked
        txtHMin.Visible = chkLayers_Soffitti.Checked
        ' Unchecking the roof line here fires chkLayers_FiloCopertura_CheckedChanged, which hides
        ' and disables its combo and the minimum-height field.
        If Not chkLayers_Soffitti.Checked Then chkLayers_FiloCopertura.Checked = False
        If chkLayers_Soffitti.Checked = True Then PreImposta(cmbLayers_Soffitti)
        altrichek()
    End Sub

    Private Sub chkLayers_fili_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLayers_Fili.CheckedChanged
        On Error Resume Next
        chkAssociaAuto.Enabled = CalcolaCheck()
        ' Same rule as in the walls handler, so the wires combo stays hidden while walls are off
        ' even if wires is checked.
        cmbLayers_Fili.Visible = chkLayers_Muri.Checked AndAlso chkLayers_Fili.Checked

        If chkLayers_Fili.Checked = True Then PreImposta(cmbLayers_Fili)

    End Sub

    Private Sub chkLayers_porte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLayers_Porte.CheckedChanged
        On Error Resume Next
        cmbLayers_Porte.Visible = sender.checked
        chkAssociaAuto.Enabled = CalcolaCheck()
        If chkLayers_Porte.Checked = True Then PreImposta(cmbLayers_Porte)
        altrichek()
    End Sub

    Private Sub chkLayers_Locali_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLayers_Locali.CheckedChanged
        On Error Resume Next
        ' The zone label and combo appear only when the structures panel is visible and
        ' ClGlobal.prog.SoloBonusFiscali is false.
        If PanelStrutture.Visible Then
            Label6.Visible = chkLayers_Locali.Checked AndAlso (Not ClGlobal.prog.SoloBonusFiscali)
            cmbZona.Visible = chkLayers_Locali.Checked AndAlso (Not ClGlobal.prog.SoloBonusFiscali)
        End If
        cmbLayers_Locali.Visible = sender.checked
        If chkLayers_Locali.Checked Then PreImposta(cmbLayers_Locali)
        altrichek()
    End Sub
    Private Sub altrichek()
        On Error Resume Next
        ' The two shared options become visible when any of rooms, walls, windows, floors,
        ' ceilings or doors is checked; wires is not counted.
        Dim bolo As Boolean = chkLayers_Locali.Checked
        bolo = bolo Or chkLayers_Locali.Checked
        bolo = bolo Or chkLayers_Muri.Checked
        bolo = bolo Or chkLayers_Finestre.Checked
        bolo = bolo Or chkLayers_Pavimenti.Checked
        bolo = bolo Or chkLayers_Soffitti.Checked
        bolo = bolo Or chkLayers_Porte.Checked
        chkLeggiStruttureDaFile.Visible = bolo
        chkAssociaAuto.Visible = bolo
        ' LabelX3 uses a wider test that also counts obstacles and chkLayers_aggettiH.
        bolo = bolo Or chklayers_Ostacoli.Checked
        bolo = bolo Or chkLayers_aggettiH.Checked
        LabelX3.Visible = bolo
    End Sub
    Private Sub PreImposta(ByVal cmb As System.Windows.Forms.ComboBox)
        On Error Resume Next

        ' Keeps a selection the user or RiempiLayers already made; an empty combo stays
        ' unselected.
        If cmb.Items.Count > 0 AndAlso cmb.SelectedIndex = -1 Then cmb.SelectedIndex = 0

    End Sub
    Private Sub DXF_PictureboxClick(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next

        Dim DOVE As String = CType(sender, System.Windows.Forms.PictureBox).Tag

    End Sub


    Private Sub DXF_PictureboxMMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error Resume Next
        ' While the left button is held, dragging starts with the control's Tag as the data; the
        ' sender is either a PictureBox or a Label.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If TypeOf (sender) Is PictureBox Then
                Dim OggettoData As PictureBox = DirectCast(sender, PictureBox)
                OggettoData.DoDragDrop(OggettoData.Tag, DragDropEffects.All)
            Else
                Dim OggettoData As Label = DirectCast(sender, Label)
                OggettoData.DoDragDrop(OggettoData.Tag, DragDropEffects.All)
            End If
        End If
    End Sub


    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfoglia.Click
        Sfoglia()
    End Sub


    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        Modifica()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplica.Click
        Duplica()
    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelFile.Paint
        ' Width - 1 and Height - 1 keep the right and bottom edges of the silver border inside the
        ' panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelFile.Width - 1, PanelFile.Height - 1)
    End Sub


    Private Sub txtLayers_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLayers.GotFocus
        ' Without a default button, Enter typed in the layers text box does not trigger a form
        ' button.
        Me.AcceptButton = Nothing
    End Sub
    Private Sub chkLayers_aggettiH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLayers_aggettiH.CheckedChanged
        On Error Resume Next
        cmbLayers_AggettiH.Visible = sender.checked
        If chkLayers_aggettiH.Checked = True Then PreImposta(cmbLayers_AggettiH)
        altrichek()
    End Sub

    Private Sub chkLayers_FiloCopertura_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLayers_FiloCopertura.CheckedChanged
        On Error Resume Next
        cmbLayers_FiloCopertura.Visible = chkLayers_FiloCopertura.Checked
        LabelHMin.Visible = chkLayers_FiloCopertura.Checked
        txtHMin.Visible = chkLayers_FiloCopertura.Checked
        LabelHMin.Enabled = chkLayers_FiloCopertura.Checked
        txtHMin.Enabled = chkLayers_FiloCopertura.Checked
    End Sub

    Private Sub chkAssociaAuto_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAssociaAuto.EnabledChanged
        chkLeggiStruttureDaFile.Enabled = chkAssociaAuto.Enabled
    End Sub

    Private Sub chklayers_Ostacoli_CheckedChanged(sender As Object, e As EventArgs) Handles chklayers_Ostacoli.CheckedChanged
        On Error Resume Next
        cmbLayers_Ostacoli.Visible = sender.checked
        If chklayers_Ostacoli.Checked = True Then PreImposta(cmbLayers_Ostacoli)
        altrichek()
    End Sub

    Private Sub Wizard1_WizardPageChanged(sender As Object, e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles Wizard1.WizardPageChanged
        ' The thumbnails are rebuilt only when entering WizardPage3 with a file other than the
        ' last one shown, because DXF_ShowCase stores Label3.Tag in WizardPage3.Tag when it
        ' finishes.
        If e.NewPage Is WizardPage3 AndAlso WizardPage3.Tag <> Label3.Tag Then DXF_ShowCase(Label3.Tag, ItemPanel1, 6)
    End Sub

    Private Sub Wizard1_FinishButtonClick(sender As Object, e As CancelEventArgs) Handles Wizard1.FinishButtonClick
        ' Importa runs before the dialog returns OK.
        Importa()
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(sender As Object, e As CancelEventArgs) Handles Wizard1.CancelButtonClick
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked
        On Error Resume Next
        Dim attiva As Boolean
        ' LinkLabel1 checks every thumbnail and LinkLabel2 unchecks them all; the cast holds
        ' because DXF_ShowCase adds only CheckBoxItem entries.
        If sender Is LinkLabel1 Then attiva = True
        For k As Integer = 0 To ItemPanel1.Items.Count - 1
            CType(ItemPanel1.Items(k), DevComponents.DotNetBar.CheckBoxItem).Checked = attiva
        Next
        ItemPanel1.Refresh()
    End Sub

    Private Sub Analizza(ByRef nomeFile As String)
        On Error Resume Next
        Err.Clear()
        Dim Sinistra, Destra, Alto, Basso As Single

        ' A first import through Archivi.DXF.dxf tests whether the file can be read and supplies
        ' the drawing bounds used later for the unit check.
        Dim TemporaneoDXF As New Archivi.DXF.dxf
        Dim pOK = TemporaneoDXF.ImportaDXF(nomeFile, 0, 0, Nothing)
        ' Only a DWG that fails this import is offered conversion; a failing file of any other
        ' type goes straight on to the reader below.
        If Not pOK AndAlso nomeFile.ToLower.EndsWith(".dwg") Then
            Dim fr = MsgBox("Per importare questo file DWG devo eseguire una conversione. Ti salverò una copia del file nello stesso percorso dell’originale. Procedo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)
            If fr = MsgBoxResult.Yes Then
                Dim loader As New TERMOLOG.Strumenti.frmStatus
                loader.Stato = "Importazione dello sfondo DWG"
                loader.AnnullaAbilitato = False
                loader.Maximum = 1
                loader.Value = 0
                loader.Avanza("")
                loader.Show(Me)
                Me.UseWaitCursor = True
                Dim p As New Process
                ' The converter is started from the program's executable folder with the quoted
                ' path, and the method waits for it to exit.
                p.StartInfo.FileName = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Eseguibile(), "DWGConverter.exe")

                p.StartInfo.Arguments = Chr(34) & nomeFile & Chr(34)

                p.Start()
                p.WaitForExit()
                p.Dispose()
                Me.UseWaitCursor = False
                ' The converter's output is looked for next to the original with "_conv" before
                ' the extension; for example C:\p\pianta.dwg leads to C:\p\pianta_conv.dwg.
                Dim Filedxf As String = System.IO.Path.GetFileNameWithoutExtension(nomeFile) & "_conv" & System.IO.Path.GetExtension(nomeFile)
                Filedxf = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(nomeFile), Filedxf)
                If System.IO.File.Exists(Filedxf) Then
                    TemporaneoDXF = New Archivi.DXF.dxf
                    Dim res As Boolean = TemporaneoDXF.ImportaDXF(Filedxf, 0, 0, Nothing)
                    If Not res Then
                        MsgBox("Formato del DWG non riconosciuto: ti consiglio di salvare il disegno in formato DXF", MsgBoxStyle.Information, My.Resources.Attenzione)
                    Else
                        ' nomeFile is ByRef and is replaced only when the converted file imports,
                        ' so the rest of the method reads that file.
                        nomeFile = Filedxf
                    End If
                Else
                    MsgBox("Formato del DWG non riconosciuto: ti consiglio di salvare il disegno in formato DXF", MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
                loader.Close()
                loader.Dispose()
            Else
                ' Declining the conversion sets annullato and stops before any combo is filled.
                annullato = True
                Exit Sub
            End If
        End If
        Dim bounds As RectangleF = TemporaneoDXF.GetBounds
        Sinistra = bounds.Left : Destra = bounds.Right
        Alto = bounds.Top : Basso = bounds.Bottom
        TemporaneoDXF = Nothing

        Dim oModeldxf As WW.Cad.Model.DxfModel
        ' Files other than .dxf go to DwgReader; for a raster image no model is produced, which
        ' leads to the image branch below.
        If nomeFile.ToLower.EndsWith(".dxf") Then oModeldxf = WW.Cad.IO.DxfReader.Read(nomeFile) Else oModeldxf = WW.Cad.IO.DwgReader.Read(nomeFile)
        ' An error 57 from the read shows the locked-drawing warning and stops before the layer
        ' lists are touched.
        If Err.Number = 57 Then MsgBox(My.Resources.Il_disegno_è_bloccato_da_un_al, MsgBoxStyle.Exclamation, My.Resources.Attenzione) : Exit Sub
        txtScala.Enabled = True
        cmbUnita.Enabled = True


        '################################# aggiungo i layer più pertinenti

        If pNomeLayer Is Nothing Then pNomeLayer = ""
        ' The main combo lists every layer; each structure combo gets layers containing its filter
        ' word first, then the rest.
        RiempiLayers(cmbLayers, oModeldxf)
        RiempiLayers(cmbLayers_Fili, oModeldxf, "fil")
        RiempiLayers(cmbLayers_Finestre, oModeldxf, "finestr")
        RiempiLayers(cmbLayers_Muri, oModeldxf, "mur")
        RiempiLayers(cmbLayers_Pavimenti, oModeldxf, "paviment")
        RiempiLayers(cmbLayers_Soffitti, oModeldxf, "soffitt")
        RiempiLayers(cmbLayers_Locali, oModeldxf, "local")
        RiempiLayers(cmbLayers_Porte, oModeldxf, "port")
        RiempiLayers(cmbLayers_Ostacoli, oModeldxf, "ostac")
        RiempiLayers(cmbLayers_AggettiH, oModeldxf, "balco")
        RiempiLayers(cmbLayers_Pilastri, oModeldxf, "pilas")
        RiempiLayers(cmbLayers_FiloCopertura, oModeldxf, "cope")

        '################################# fine aggiungo


        If oModeldxf Is Nothing Then
            'BMP
            If nomeFile.ToLower.EndsWith(".bmp") Or _
            nomeFile.ToLower.EndsWith(".jpg") Or _
            nomeFile.ToLower.EndsWith(".png") Or _
            nomeFile.ToLower.EndsWith(".wmf") Or _
            nomeFile.ToLower.EndsWith(".gif") _
            Then
                ' Raster images have no drawing units, so scale and unit stay disabled for them.
                txtScala.Enabled = False
                cmbUnita.Enabled = False
            End If
            ' Without a model the layer, colour, edit and duplicate controls are all disabled.
            chkUnicoColore.Enabled = False
            chklayer.Enabled = False
            btnColore.Enabled = False
            btnModifica.Enabled = False
            btnDuplica.Enabled = False

        Else
            ' Extents over 100 in either direction show the unit choice and preselect its fifth
            ' entry; for example Left 0, Right 250 gives a width of 250, so the unit combo
            ' appears.
            If (Destra - Sinistra > 100) Or (Basso - Alto > 100) Then
                Label4.Visible = True
                cmbUnita.Visible = True
                cmbUnita.SelectedIndex = 4
            End If

        End If
        oModeldxf.Dispose()

        ' DoEvents lets the form repaint before the preview is drawn.
        Application.DoEvents()

        AnteprimaDXF(nomeFile)
    End Sub
    Private Sub AnteprimaDXF(ByVal nomefile As String)
        On Error Resume Next

        pctAnteprima.Image = Nothing
        ' Anything that is neither .dxf nor .dwg is loaded as an image and zoomed to fit the box.
        If Not (nomefile.ToLower.EndsWith(".dxf") Or nomefile.ToLower.EndsWith(".dwg")) Then
            pctAnteprima.SizeMode = PictureBoxSizeMode.Zoom
            pctAnteprima.Image = Immagini.CaricaImmagine(nomefile)
        Else
            Dim model As DxfModel
            If nomefile.ToLower.EndsWith(".dxf") Then model = DxfReader.Read(nomefile) Else model = DwgReader.Read(nomefile)

            ' The CAD preview is drawn by DXFViewer.DXFDisegna from the file path.
            DXFViewer.DXFDisegna(pctAnteprima, nomefile)

            ' pctAnteprima2 and pctAnteprima3 end up referring to the same PictureBox as
            ' pctAnteprima.
            pctAnteprima2 = pctAnteprima
            pctAnteprima3 = pctAnteprima

            model.Dispose()
        End If
        Application.DoEvents()

    End Sub
    Private Sub RiempiLayers(ByVal cmb As System.Windows.Forms.ComboBox, ByVal model As WW.Cad.Model.DxfModel, Optional ByVal filtra As String = "")
        On Error Resume Next

        ' The Tag is "A" only while the list is rebuilt and "" afterwards, the same non-empty-tag
        ' convention chklayer_CheckedChanged uses to skip redrawing.
        cmb.Tag = "A" 'propietà che mi serve per bloccare il disegno realtime dello sfondo quando seleziono un layer'
        cmb.BeginUpdate()
        cmb.Items.Clear()
        filtra = filtra.ToLower
        ' With a filter, matches come first in model order, then the non-matching layers, also in
        ' model order; for example layers 0, MURI_EXT, Testo, muri_int with "mur" give MURI_EXT,
        ' muri_int, 0, Testo.
        If filtra <> "" Then
            Dim listaAlfabetica As New List(Of String)
            For k = 0 To model.Layers.Count - 1
                If model.Layers(k).Name.ToLower.Contains(filtra) Then

                    cmb.Items.Add(model.Layers(k).Name)
                    ' When pNomeLayer is set and chklayer is checked, the item equal to it,
                    ' ignoring case, is selected; a later equal name would win.
                    If pNomeLayer <> "" And chklayer.Checked = True And model.Layers(k).Name.ToLower = pNomeLayer.ToLower Then cmb.SelectedIndex = cmb.Items.Count - 1
                Else
                    listaAlfabetica.Add(model.Layers(k).Name)

                End If
            Next
            For i As Integer = 0 To listaAlfabetica.Count - 1
                cmb.Items.Add(listaAlfabetica(i))
                If pNomeLayer <> "" And chklayer.Checked = True And listaAlfabetica(i).ToLower = pNomeLayer.ToLower Then cmb.SelectedIndex = cmb.Items.Count - 1
            Next
        Else
            For k = 0 To model.Layers.Count - 1
                cmb.Items.Add(model.Layers(k).Name)
                ' Here the item index equals k because the list was cleared and every layer is
                ' added in order.
                If pNomeLayer <> "" And chklayer.Checked = True And model.Layers(k).Name.ToLower = pNomeLayer.ToLower Then cmb.SelectedIndex = k
            Next
        End If

        cmb.EndUpdate()
        cmb.Tag = ""
    End Sub

    Public Sub DXF_ShowCase(ByVal nomefile As String, ByVal Pannello As DevComponents.DotNetBar.ItemPanel, ByVal numColonne As Integer)
        On Error Resume Next
        ' A column count of zero or less would make the width below meaningless, so nothing is
        ' drawn.
        If Not numColonne > 0 Then Exit Sub
        Dim oModeldxf As WW.Cad.Model.DxfModel
        If nomefile.ToLower.EndsWith(".dxf") Then oModeldxf = WW.Cad.IO.DxfReader.Read(nomefile) Else oModeldxf = WW.Cad.IO.DwgReader.Read(nomefile)
        Pannello.BackColor = Color.White
        Pannello.Controls.Clear()
        Pannello.Items.Clear()
        ' Each thumbnail width shares the panel width minus the scroll bar among the columns; for
        ' example width 620, 6 columns and a 17-pixel scroll bar give (620 - 6 - 1 - 17) / 6 - 7,
        ' about 92.
        Dim larghezza As Single = (Pannello.Width - numColonne - 1 - SystemInformation.VerticalScrollBarWidth) / numColonne - 7
        Pannello.AutoScroll = True

        If oModeldxf IsNot Nothing Then oModeldxf.Dispose()
        If nomefile.ToLower.EndsWith(".dxf") Then oModeldxf = WW.Cad.IO.DxfReader.Read(nomefile) Else oModeldxf = WW.Cad.IO.DwgReader.Read(nomefile)

        Dim nomelayerminus As String = ""
        Dim listaAlfabetica As New List(Of String)
        For k = 0 To oModeldxf.Layers.Count - 1
            nomelayerminus = oModeldxf.Layers(k).Name.ToLower
            ' Layers whose lower-case names contain a structure word such as mur, finestr, local,
            ' paviment, soffitt or copertur get thumbnails first; all the others follow in model
            ' order.
            If nomelayerminus.Contains("mur") Or nomelayerminus.Contains("finestr") Or nomelayerminus.Contains("local") Or nomelayerminus.Contains("paviment") Or nomelayerminus.Contains("soffitt") Or nomelayerminus.Contains("copertur") Then
            Else
                listaAlfabetica.Add(oModeldxf.Layers(k).Name)
                Continue For
            End If
            DXF_DisegnaSingoloLayers(oModeldxf.Layers(k).Name, larghezza, Pannello, oModeldxf, nomefile)
        Next
        For k = 0 To listaAlfabetica.Count - 1
            DXF_DisegnaSingoloLayers(listaAlfabetica(k), larghezza, Pannello, oModeldxf, nomefile)
        Next
        Pannello.RecalcLayout()
        Pannello.Refresh()
        oModeldxf.Dispose()

        ' Recording the file here lets Wizard1_WizardPageChanged skip a rebuild when the same file
        ' is shown again.
        Me.WizardPage3.Tag = Label3.Tag
    End Sub

    Private Sub DXF_DisegnaSingoloLayers(ByVal nomeLayer As String, ByVal dimensione As Single, ByVal Pannello As DevComponents.DotNetBar.ItemPanel, ByVal model As WW.Cad.Model.DxfModel, ByVal nomefile As String)
        On Error Resume Next

        Dim itemLayers As New DevComponents.DotNetBar.CheckBoxItem
        ' The item is square, sized by the width computed in DXF_ShowCase.
        itemLayers.Size = New Size(dimensione, dimensione)
        itemLayers.Name = "dxf|" & nomeLayer
        itemLayers.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Top
        itemLayers.Text = nomeLayer
        itemLayers.TextVisible = True
        ' The item Name carries a "dxf|" prefix and the Tag a "£" prefix, both followed by the
        ' layer name.
        itemLayers.Tag = "£" & nomeLayer
        itemLayers.Cursor = System.Windows.Forms.Cursors.Hand
        itemLayers.AutoCheck = True
        itemLayers.GlobalItem = True

        ' txtLayers holds the layers to leave out: a layer is unchecked when its name occurs in
        ' that text, ignoring case. The match is by substring, so "MUR" is also unchecked when the
        ' text contains "MURI_EXT".
        If txtLayers.Text.ToLower.Contains(nomeLayer.ToLower) Then
            itemLayers.Checked = False
        Else
            itemLayers.Checked = True
        End If

        Dim ToolTipInfo As New Syncfusion.Windows.Forms.Tools.ToolTipInfo()

        'Set header text and font.
        ToolTipInfo.Header.Font = New System.Drawing.Font("segoe ui", 8, FontStyle.Bold)
        ToolTipInfo.Header.Text = nomeLayer
        'Set body text and font. Line breaks are allowed.
        ToolTipInfo.Body.Font = New System.Drawing.Font("segoe ui", 8)
        ToolTipInfo.Body.Text = My.Resources.DOPPIO_CLIC_per_importare_lo_s
        'Set footer text and font.
        ToolTipInfo.Footer.Font = New System.Drawing.Font("segoe ui", 8)
        ToolTipInfo.Footer.Text = ""
        'Display superToolTip.
        SuperToolTip1.SetToolTip(itemLayers, ToolTipInfo)
        Pannello.Items.Add(itemLayers)
        ' The thumbnail is drawn into the item after it is added, showing only this layer of the
        ' already open model.
        TERMOLOG.Strumenti.DXFViewer.DXFDisegnaBis(model, itemLayers, nomefile, nomeLayer)

    End Sub
    Public Sub RiempiComboZone()
        On Error Resume Next

        cmbZona.Items.Clear()
        For i = 0 To LeZone.Count - 1
            ' The combo shows the second element of each LeZone entry, in list order.
            cmbZona.Items.Add(LeZone(i).Item2)
        Next
        If cmbZona.Items.Count > 0 Then
            ' The first zone is preselected whenever there is at least one.
            cmbZona.SelectedIndex = 0
        End If
        cmbZona.EndUpdate()
    End Sub

    Private Sub Sfoglia()
        On Error Resume Next

        OpenFileDialog1.Title = My.Resources.Seleziona_un_disegno_DXF_DWG
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = Programma.FiltroDXF("Disegno CAD")
        OpenFileDialog1.CheckFileExists = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Label3.Text = OpenFileDialog1.FileName

            ' Label3.Tag always keeps the full path while Label3.Text may be shortened for
            ' display.
            Label3.Tag = OpenFileDialog1.FileName
            ' Paths longer than 50 characters show the first 30, then "...\" and the file name;
            ' the full path in the Tag is what Analizza receives.
            If Len(OpenFileDialog1.FileName) > 50 Then Label3.Text = (OpenFileDialog1.FileName.Substring(0, 30) + "...\" + Path.GetFileName(OpenFileDialog1.FileName))
            Analizza(Label3.Tag)
        End If
    End Sub


End Class
End Namespace
