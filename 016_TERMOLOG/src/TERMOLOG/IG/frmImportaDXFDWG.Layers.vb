' Drives the layer-assignment steps of a wizard form that loads a DXF or DWG drawing. Analizza
' reads the file, running an external converter for DWG files the importer rejects, then fills
' every category combo with the drawing's layers through RiempiLayers and draws a preview with
' AnteprimaDXF. Each category checkbox shows its combo, preselects a layer through PreImposta and
' updates the controls that depend on it; a layer name can also be dropped onto a checkbox as
' text. Label3.Tag holds the file name that the previews and the page-3 thumbnail gallery read. A
' combo's Tag acts as a busy flag while RiempiLayers refills it.
Imports TERMOLOG.Archivi

Imports TERMOLOG.Strumenti

Imports WW.Cad.Drawing
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Math
Imports System.Drawing.Drawing2D
Imports WW.Cad.IO
Imports System.ComponentModel
Imports WW.Cad.Base
Imports DevComponents
Imports TERMOLOG.Archivi.Commessa
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports WW.Win32

Imports DevComponents.DotNetBar.SuperGrid


Namespace TERMOLOG.IG
Partial Public Class frmImportaDXFDWG
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Each checkbox is paired with one combo; the dropped text loses its first character, so
    ''' "£MURI" becomes "MURI", the same one-character prefix DXF_DisegnaSingoloLayers puts before
    ''' the layer name in each thumbnail's Tag. Checked is set before Text, so the checkbox's
    ''' CheckedChanged handler (and its PreImposta call) runs first and the dropped name then
    ''' overwrites the preselection. If the drop carries no text, the error is skipped and only the
    ''' checkbox changes.
    ''' </summary>
    Private Sub chklayer_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles chklayer.DragDrop, chkLayers_Locali.DragDrop, chkLayers_Muri.DragDrop, chkLayers_Fili.DragDrop, chkLayers_Finestre.DragDrop, chkLayers_Pavimenti.DragDrop, chkLayers_Soffitti.DragDrop, chkLayers_FiloCopertura.DragDrop, chkLayers_Porte.DragDrop, chklayers_Ostacoli.DragDrop, chkLayers_aggettiH.DragDrop, chkLayers_pilastri.DragDrop
        On Error Resume Next
        If sender Is chklayer Then
            chklayer.Checked = True
            cmbLayers.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Locali Then
            chkLayers_Locali.Checked = True
            cmbLayers_Locali.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Finestre Then
            chkLayers_Finestre.Checked = True
            cmbLayers_Finestre.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Muri Then
            chkLayers_Muri.Checked = True
            cmbLayers_Muri.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Pavimenti Then
            chkLayers_Pavimenti.Checked = True
            cmbLayers_Pavimenti.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Soffitti Then
            chkLayers_Soffitti.Checked = True
            cmbLayers_Soffitti.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)

        ElseIf sender Is chkLayers_Fili Then
            chkLayers_Fili.Checked = True
            cmbLayers_Fili.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Porte Then
            chkLayers_Porte.Checked = True
            cmbLayers_Porte.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_aggettiH Then
            chkLayers_aggettiH.Checked = True
            cmbLayers_AggettiH.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chklayers_Ostacoli Then
            chklayers_Ostacoli.Checked = True
            cmbLayers_Ostacoli.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_pilastri Then
            chkLayers_pilastri.Checked = True
            cmbLayers_Pilastri.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_FiloCopertura Then
            chkLayers_FiloCopertura.Checked = True
            cmbLayers_FiloCopertura.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        End If
    End Sub

    ''' <summary>
    ''' Every drag over these checkboxes is accepted whatever its data format; the drop handler
    ''' reads the data as text.
    ''' </summary>
    Private Sub chklayers_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles chklayer.DragEnter, chkLayers_Locali.DragEnter, chkLayers_Muri.DragEnter, chkLayers_Finestre.DragEnter, chkLayers_Pavimenti.DragEnter, chkLayers_Soffitti.DragEnter, chkLayers_FiloCopertura.DragEnter, chklayers_Ostacoli.DragEnter, chkLayers_aggettiH.DragEnter, chkLayers_pilastri.DragEnter, chkLayers_Fili.DragEnter, chkLayers_Porte.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub chklayers_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles chklayer.DragOver, chkLayers_Locali.DragOver, chkLayers_Muri.DragOver, chkLayers_Finestre.DragOver, chkLayers_Pavimenti.DragOver, chkLayers_Soffitti.DragOver, chkLayers_FiloCopertura.DragOver, chklayers_Ostacoli.DragOver, chkLayers_aggettiH.DragOver, chkLayers_pilastri.DragOver, chkLayers_Fili.DragOver, chkLayers_Porte.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub cmbLayers_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbLayers.SelectedIndexChanged
        On Error Resume Next
        ' RiempiLayers sets the Tag to "A" while it refills the list, so selection changes made
        ' during the refill do not redraw the preview. A Tag never set is Nothing, which VB
        ' compares equal to "", so normal user changes go through.
        If sender.tag <> "" Then Exit Sub
        AnteprimaDXF(Label3.Tag)
        ' The checkbox follows the combo: any selected layer checks it, and an index of -1 clears
        ' it.
        chklayer.Checked = CType(sender, ComboBox).SelectedIndex >= 0
    End Sub

    Private Sub chklayer_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chklayer.CheckedChanged
        On Error Resume Next
        ' Same busy-flag check as the combo handler, read from the checkbox's own Tag.
        If sender.tag <> "" Then Exit Sub
        AnteprimaDXF(Label3.Tag)
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles btnColore.Click
        On Error Resume Next
        ' The dialog opens on the current button colour; the button's BackColor is where the
        ' chosen colour is kept.
        Dim dlg = New ColorDialog With {.Color = btnColore.BackColor}
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            btnColore.BackColor = dlg.Color
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged_1(sender As System.Object, e As System.EventArgs) Handles chkUnicoColore.CheckedChanged
        btnColore.Enabled = chkUnicoColore.Checked
    End Sub

    ''' <summary>
    ''' True when any of eight category checkboxes is on; Locali, pilastri and FiloCopertura are not
    ''' counted. The result enables chkAssociaAuto, whose EnabledChanged handler passes it on to
    ''' chkLeggiStruttureDaFile.
    ''' </summary>
    Private Overloads Function CalcolaCheck() As Boolean
        CalcolaCheck = chkLayers_Finestre.Checked Or chkLayers_Muri.Checked Or chkLayers_Pavimenti.Checked Or chkLayers_Soffitti.Checked Or chkLayers_Fili.Checked Or chkLayers_Porte.Checked Or chklayers_Ostacoli.Checked Or chkLayers_aggettiH.Checked
    End Function

    Private Sub chkLayers_Muri_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLayers_Muri.CheckedChanged
        On Error Resume Next
        cmbLayers_Muri.Visible = sender.checked
        chkAssociaAuto.Enabled = CalcolaCheck()

        ' The Fili combo needs both Muri and Fili checked; unchecking Muri hides the Fili checkbox
        ' but leaves its Checked value as it was.
        cmbLayers_Fili.visible = chkLayers_Muri.Checked AndAlso chkLayers_Fili.Checked
        chkLayers_Fili.Visible = chkLayers_Muri.Checked

        chkLayers_pilastri.Enabled = chkLayers_Muri.Checked
        cmbLayers_Pilastri.Enabled = chkLayers_Muri.Checked
        ' Pilastri depends on Muri, so turning Muri off also clears it, keeping an unavailable
        ' category from staying selected.
        If chkLayers_Muri.Checked = False Then chkLayers_pilastri.Checked = False
        If chkLayers_Muri.Checked Then PreImposta(cmbLayers_Muri)
        altrichek()
    End Sub

    Private Sub chkLayers_Finestre_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLayers_Finestre.CheckedChanged
        On Error Resume Next
        cmbLayers_Finestre.Visible = sender.checked
        chkAssociaAuto.Enabled = CalcolaCheck()
        If chkLayers_Finestre.Checked Then PreImposta(cmbLayers_Finestre)
        altrichek()
    End Sub

    Private Sub chkLayers_Pavimenti_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLayers_Pavimenti.CheckedChanged
        On Error Resume Next
        chkAssociaAuto.Enabled = CalcolaCheck()
        cmbLayers_Pavimenti.Visible = sender.checked
        If chkLayers_Pavimenti.Checked Then PreImposta(cmbLayers_Pavimenti)
        altrichek()

    End Sub

    Private Sub chkLayers_Soffitti_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLayers_Soffitti.CheckedChanged
        On Error Resume Next
        cmbLayers_Soffitti.Visible = sender.checked
        chkAssociaAuto.Enabled = CalcolaCheck()
        ' FiloCopertura and the minimum-height field are only offered with Soffitti. When Soffitti
        ' is turned off, FiloCopertura is also cleared, and its own handler then hides and
        ' disables the height controls.
        chkLayers_FiloCopertura.Visible = chkLayers_Soffitti.Checked
        cmbLayers_FiloCopertura.Visible = chkLayers_Soffitti.Checked
        LabelHMin.Visible = chkLayers_Soffitti.Checked
        txtHMin.Visible = chkLayers_Soffitti.Checked
        If chkLayers_Soffitti.Checked = False Then chkLayers_FiloCopertura.Checked = False
        If chkLayers_Soffitti.Checked Then PreImposta(cmbLayers_Soffitti)
        altrichek()
    End Sub

    Private Sub chkLayers_fili_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLayers_Fili.CheckedChanged
        On Error Resume Next

        chkAssociaAuto.Enabled = CalcolaCheck()
        ' Same two-checkbox rule as in the Muri handler, so the combo shows only when both
        ' categories are on.
        cmbLayers_Fili.visible = chkLayers_Muri.Checked AndAlso chkLayers_Fili.Checked

        If chkLayers_Fili.Checked Then PreImposta(cmbLayers_Fili)
    End Sub

    Private Sub chkLayers_porte_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLayers_Porte.CheckedChanged
        On Error Resume Next
        cmbLayers_Porte.Visible = sender.checked
        chkAssociaAuto.Enabled = CalcolaCheck()
        If chkLayers_Porte.Checked Then PreImposta(cmbLayers_Porte)
        altrichek()
    End Sub

    Private Sub chkLayers_Locali_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLayers_Locali.CheckedChanged
        On Error Resume Next
        ' The zone picker is touched only while PanelStrutture is shown; it stays hidden when
        ' ClGlobal.prog.SoloBonusFiscali is True, even with Locali checked.
        If PanelStrutture.Visible Then
            Label6.Visible = chkLayers_Locali.Checked AndAlso ClGlobal.prog.SoloBonusFiscali = False
            cmbZona.Visible = chkLayers_Locali.Checked AndAlso ClGlobal.prog.SoloBonusFiscali = False
        End If
        cmbLayers_Locali.Visible = sender.checked
        If chkLayers_Locali.Checked Then PreImposta(cmbLayers_Locali)
        altrichek()
    End Sub


    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles btnApri.Click
        Sfoglia()
    End Sub

    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles btnModifica.Click
        Modifica()
    End Sub

    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles btnDuplica.Click
        Duplica()
    End Sub

    Private Sub txtLayers_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtLayers.GotFocus
        ' Clearing AcceptButton keeps Enter in txtLayers from triggering the form's default
        ' button; nothing here restores it.
        AcceptButton = Nothing
    End Sub

    Private Sub chkLayers_aggettiH_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLayers_aggettiH.CheckedChanged
        On Error Resume Next
        cmbLayers_AggettiH.Visible = sender.checked
        If chkLayers_aggettiH.Checked Then PreImposta(cmbLayers_AggettiH)
        altrichek()
    End Sub

    Private Sub chkLayers_FiloCopertura_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLayers_FiloCopertura.CheckedChanged
        On Error Resume Next
        ' Visibility and Enabled of the height controls both follow FiloCopertura; when Soffitti
        ' is later checked, its handler makes them visible again but leaves Enabled as set here.
        cmbLayers_FiloCopertura.Visible = chkLayers_FiloCopertura.Checked
        LabelHMin.Visible = chkLayers_FiloCopertura.Checked
        txtHMin.Visible = chkLayers_FiloCopertura.Checked
        LabelHMin.Enabled = chkLayers_FiloCopertura.Checked
        txtHMin.Enabled = chkLayers_FiloCopertura.Checked
    End Sub

    Private Sub chkAssociaAuto_EnabledChanged(sender As System.Object, e As System.EventArgs) Handles chkAssociaAuto.EnabledChanged
        chkLeggiStruttureDaFile.Enabled = chkAssociaAuto.Enabled
    End Sub


    Private Sub chklayers_Ostacoli_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chklayers_Ostacoli.CheckedChanged
        On Error Resume Next
        cmbLayers_Ostacoli.Visible = sender.checked
        If chklayers_Ostacoli.Checked Then PreImposta(cmbLayers_Ostacoli)
        altrichek()
    End Sub


    Private Sub Wizard1_WizardPageChanged(sender As Object, e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles Wizard1.WizardPageChanged
        If e.NewPage Is WizardPage3 Then
            ' DXF_ShowCase copies Label3.Tag into WizardPage3.Tag when it finishes, so the gallery
            ' is rebuilt only when a different file has been loaded since the last visit.
            If WizardPage3.Tag <> Label3.Tag Then
                ' Six columns of thumbnails are built in ItemPanel1.
                DXF_ShowCase(Label3.Tag, ItemPanel1, 6)
            End If
        End If
    End Sub

    Private Sub Wizard1_FinishButtonClick(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        ' Importa runs before the form closes with OK, so the caller sees OK only after the import
        ' code has run.
        Importa()
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked
        On Error Resume Next
        ' LinkLabel1 checks every thumbnail; LinkLabel2 leaves isSelect at its default False and
        ' unchecks them all.
        Dim isSelect As Boolean
        If sender Is LinkLabel1 Then
            isSelect = True
        End If
        For i As Integer = 0 To Me.ItemPanel1.Items.Count - 1
            ' Any panel item that is not a CheckBoxItem makes the cast fail; On Error Resume Next
            ' skips it and moves on.
            CType(Me.ItemPanel1.Items(i), DevComponents.DotNetBar.CheckBoxItem).Checked = isSelect
        Next
        Me.ItemPanel1.Refresh()
    End Sub

    ''' <summary>
    ''' nomeFile is ByRef: after a successful DWG conversion it is replaced with the path of the
    ''' converted copy, so the caller continues with that file.
    ''' </summary>
    Private Sub Analizza(ByRef nomeFile As String)
        On Error Resume Next
        ' Clearing Err first means the error-57 test further down reacts only to errors raised
        ' inside this call.
        Err.Clear()
        Dim larghezza As Single
        Dim altezza As Single
        Dim minX As Single
        Dim minY As Single
        Dim importazioneDxf As New TERMOLOG.Archivi.DXF.dxf
        Dim test = importazioneDxf.ImportaDXF(nomeFile, 0, 0, Nothing)
        ' A conversion is offered only when the importer rejects the file and its name ends in
        ' .dwg; a rejected DXF goes straight on to the layer reading below.
        If Not test AndAlso nomeFile.ToLower.EndsWith(".dwg") Then

            If MsgBox("Per importare questo file DWG devo eseguire una conversione. Ti salverò una copia del file nello stesso percorso dell’originale. Procedo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                Dim bar As New frmStatus
                bar.Stato = "Importazione dello sfondo DWG"
                bar.AnnullaAbilitato = False
                bar.Maximum = 1
                bar.Value = 0
                bar.Avanza("")
                bar.Show(Me)
                Me.UseWaitCursor = True
                Dim p As New System.Diagnostics.Process
                ' The converter is expected in the program's own folder and gets the quoted path
                ' as its single argument; WaitForExit blocks the form until it ends.
                p.StartInfo.FileName = System.IO.Path.Combine(Programma.Folder_Eseguibile, "DWGConverter.exe")
                p.StartInfo.Arguments = """" & nomeFile & """"
                p.Start()
                p.WaitForExit()
                p.Dispose()
                Me.UseWaitCursor = False
                ' The converter's output is looked for beside the original with "_conv" added:
                ' C:\dis\pianta.dwg becomes C:\dis\pianta_conv.dwg.
                Dim nomeDaCaricare = IO.Path.GetFileNameWithoutExtension(nomeFile) & "_conv" & IO.Path.GetExtension(nomeFile)
                nomeDaCaricare = IO.Path.Combine(IO.Path.GetDirectoryName(nomeFile), nomeDaCaricare)
                If IO.File.Exists(nomeDaCaricare) Then
                    importazioneDxf = New TERMOLOG.Archivi.DXF.dxf
                    test = importazioneDxf.ImportaDXF(nomeDaCaricare, 0, 0, Nothing)
                    If Not test Then
                        MsgBox(Prompt, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Else
                        nomeFile = nomeDaCaricare
                    End If
                Else
                    MsgBox(Prompt, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
                bar.Close()
                bar.Dispose()
            Else
                ' Declining the conversion sets annullato and leaves before any combo is filled or
                ' preview drawn.
                annullato = True
                Exit Sub
            End If
        End If

        Dim lim = importazioneDxf.GetBounds

        larghezza = lim.Left
        altezza = lim.Right
        minX = lim.Top
        minY = lim.Bottom
        importazioneDxf = Nothing

        ' The drawing is read again, this time as a model for the layer lists, using the reader
        ' that matches the file extension.
        Dim modello As WW.Cad.Model.DxfModel
        If nomeFile.ToLower.EndsWith(".dxf") Then
            modello = WW.Cad.IO.DxfReader.Read(nomeFile)
        Else
            modello = WW.Cad.IO.DwgReader.Read(nomeFile)
        End If


        ' An error 57 left by the reads above shows the message and stops before the scale, unit
        ' and layer controls are touched.
        If Err().Number = 57 Then
            MsgBox(My.Resources.Il_disegno_è_bloccato_da_un_al, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If
        txtScala.Enabled = True
        cmbUnita.Enabled = True

        ' RiempiLayers joins its tests with And, which evaluates every operand, so
        ' pNomeLayer.ToLower runs even when pNomeLayer <> "" is False; a Nothing value would raise
        ' an error there.
        If pNomeLayer Is Nothing Then pNomeLayer = ""
        ' The general combo gets all layers in drawing order; each category combo gets the layers
        ' whose name contains its fragment listed first.
        RiempiLayers(cmbLayers, modello)
        RiempiLayers(cmbLayers_Fili, modello, "fil")
        RiempiLayers(cmbLayers_Finestre, modello, "finestr")
        RiempiLayers(cmbLayers_Muri, modello, "mur")
        RiempiLayers(cmbLayers_Pavimenti, modello, "paviment")
        RiempiLayers(cmbLayers_Soffitti, modello, "soffitt")
        RiempiLayers(cmbLayers_Locali, modello, "local")
        RiempiLayers(cmbLayers_Porte, modello, "port")
        RiempiLayers(cmbLayers_Ostacoli, modello, "ostac")
        RiempiLayers(cmbLayers_AggettiH, modello, "balco")
        RiempiLayers(cmbLayers_Pilastri, modello, "pilas")
        RiempiLayers(cmbLayers_FiloCopertura, modello, "cope")


        If modello Is Nothing Then
            ' When no CAD model could be read, scale and unit are disabled only for raster or
            ' metafile names, while colour, layer, edit and duplicate controls are disabled for
            ' every such file.
            If nomeFile.ToLower.EndsWith(".bmp") Or nomeFile.ToLower.EndsWith(".jpg") Or nomeFile.ToLower.EndsWith(".png") Or nomeFile.ToLower.EndsWith(".wmf") Or nomeFile.ToLower.EndsWith(".gif") Then
                txtScala.Enabled = False
                cmbUnita.Enabled = False
            End If
            chkUnicoColore.Enabled = False
            chklayer.Enabled = False
            btnColore.Enabled = False
            btnModifica.Enabled = False
            btnDuplica.Enabled = False

        Else
            ' A readable drawing resets the unit to the fifth entry and the scale to 1.
            cmbUnita.SelectedIndex = 4
            txtScala.Text = 1
        End If
        modello.Dispose()
        ' DoEvents lets the form repaint before the preview is drawn.
        Application.DoEvents()
        AnteprimaDXF(nomeFile)

    End Sub

    Private Sub AnteprimaDXF(nomefile As String)
        On Error Resume Next
        ' Other file types draw no preview; only the pending UI messages are processed.
        If nomefile.ToLower.EndsWith(".dxf") Or nomefile.ToLower.EndsWith(".dwg") Then
            Dim model As WW.Cad.Model.DxfModel
            If nomefile.ToLower.EndsWith(".dxf") Then
                model = WW.Cad.IO.DxfReader.Read(nomefile)
            Else
                model = WW.Cad.IO.DwgReader.Read(nomefile)
            End If

            ' The viewer control gets the model while the two picture boxes are drawn from the
            ' file name by DXFViewer.DXFDisegna.
            CtrDXFDWGView1.modello = model

            Strumenti.DXFViewer.DXFDisegna(pctAnteprima2, nomefile)
            Strumenti.DXFViewer.DXFDisegna(pctAnteprima3, nomefile)
        End If
        Application.DoEvents()

    End Sub

    Private Sub RiempiLayers(cmb As ComboBox, model As DxfModel, Optional filtra As String = "")
        On Error Resume Next
        ' The "A" Tag tells cmbLayers_SelectedIndexChanged to ignore selections made while the
        ' list is rebuilt; it is reset to "" at the end.
        cmb.Tag = "A"
        cmb.BeginUpdate()
        cmb.Items.Clear()
        filtra = filtra.ToLower
        ' With a fragment, matching layers come first and the others follow, each group in drawing
        ' order: layers "0", "MURI_EST", "Testo" with filtra "mur" give "MURI_EST", "0", "Testo".
        If filtra <> "" Then
            Dim ciccia As New List(Of String)
            For t = 0 To model.Layers.Count - 1
                If model.Layers(t).Name.ToLower.Contains(filtra) Then
                    cmb.Items.Add(model.Layers(t).Name)
                    ' pNomeLayer is selected, case-insensitively, only while chklayer is checked;
                    ' the selected index is the item's position in the reordered list.
                    If pNomeLayer <> "" And chklayer.Checked And model.Layers(t).Name.ToLower = pNomeLayer.ToLower Then
                        cmb.SelectedIndex = cmb.Items.Count - 1
                    End If
                Else
                    ciccia.Add(model.Layers(t).Name)
                End If
            Next
            For t = 0 To ciccia.Count - 1
                cmb.Items.Add(ciccia(t))
                If pNomeLayer <> "" And chklayer.Checked And ciccia(t).ToLower = pNomeLayer.ToLower Then
                    cmb.SelectedIndex = cmb.Items.Count - 1
                End If
            Next
        Else
            For t = 0 To model.Layers.Count - 1
                cmb.Items.Add(model.Layers(t).Name)
                If pNomeLayer <> "" And chklayer.Checked And model.Layers(t).Name.ToLower = pNomeLayer.ToLower Then
                    ' Without a filter the list keeps drawing order, so the layer index t is also
                    ' the item's index.
                    cmb.SelectedIndex = t
                End If
            Next
        End If
        cmb.EndUpdate()
        cmb.Tag = ""
    End Sub

    Public Sub DXF_ShowCase(nomefile As String, Pannello As DevComponents.DotNetBar.ItemPanel, numColonne As Integer)
        On Error Resume Next

        ' Zero or negative columns would divide by zero or give a negative size in the cell-width
        ' formula.
        If numColonne <= 0 Then Exit Sub
        Dim model As DxfModel
        If nomefile.ToLower.EndsWith(".dxf") Then
            model = DxfReader.Read(nomefile)
        Else
            model = DwgReader.Read(nomefile)
        End If

        Pannello.BackColor = Color.White
        Pannello.Items.Clear()
        ' Cell side is the usable width split over the columns, less a margin: a 620-pixel panel,
        ' 6 columns and a 17-pixel scroll bar give (620-6-1-17)/6-7, about 92.3.
        Dim dimensioneQuadrato As Single = ((Pannello.Width - numColonne - 1 - SystemInformation.VerticalScrollBarWidth) / numColonne) - 7

        Pannello.AutoScroll = True

        model.Dispose()
        If nomefile.ToLower.EndsWith(".dxf") Then
            model = DxfReader.Read(nomefile)
        Else
            model = DwgReader.Read(nomefile)
        End If
        Dim nomelay As String = ""
        Dim layerLast As New List(Of String)
        For t = 0 To model.Layers.Count - 1
            nomelay = model.Layers(t).Name.ToLower
            ' Layers whose lowercase name contains mur, finestr, local, paviment, soffitt or
            ' copertur are drawn first; the rest are set aside and drawn after them in drawing
            ' order.
            If nomelay.Contains("mur") Or nomelay.Contains("finestr") Or nomelay.Contains("local") Or nomelay.Contains("paviment") Or nomelay.Contains("soffitt") Or nomelay.Contains("copertur") Then
            Else
                layerLast.Add(model.Layers(t).Name)
                Continue For
            End If

            DXF_DisegnaSingoloLayers(model.Layers(t).Name, dimensioneQuadrato, Pannello, model, nomefile)

        Next

        For i = 0 To layerLast.Count - 1
            DXF_DisegnaSingoloLayers(layerLast(i), dimensioneQuadrato, Pannello, model, nomefile)
        Next

        Pannello.RecalcLayout()
        Pannello.Refresh()
        model.Dispose()
        ' Records which file the gallery was built from, read by Wizard1_WizardPageChanged to skip
        ' rebuilding.
        WizardPage3.Tag = Label3.Tag

    End Sub

    Private Sub DXF_DisegnaSingoloLayers(nomeLayer As String, dimensione As Single, Pannello As DevComponents.DotNetBar.ItemPanel, model As WW.Cad.Model.DxfModel, nomefile As String)
        On Error Resume Next
        Dim qb As New DevComponents.DotNetBar.CheckBoxItem
        qb.Size = New Size(dimensione, dimensione)
        ' The Name carries a "dxf|" prefix and the Tag a "£" prefix before the layer name, the
        ' same one-character prefix the drop handler strips.
        qb.Name = "dxf|" & nomeLayer
        qb.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Top
        qb.Text = nomeLayer
        qb.TextVisible = True
        qb.Tag = "£" & nomeLayer
        qb.Cursor = Cursors.Hand
        qb.AutoCheck = True
        qb.GlobalItem = True
        ' A layer starts unchecked when its name appears anywhere in txtLayers,
        ' case-insensitively, as a substring: with txtLayers "TESTI;QUOTE", layers "QUOTE" and
        ' "TEST" start unchecked while "QUOTE2" stays checked.
        If txtLayers.Text.ToLower.Contains(nomeLayer.ToLower) Then
            qb.Checked = False
        Else
            qb.Checked = True
        End If

        Dim ToolTipInfo1 As New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        ToolTipInfo1.Header.Font = New Font("segoe ui", 8, FontStyle.Bold)
        ToolTipInfo1.Header.Text = nomeLayer
        ToolTipInfo1.Body.Font = New Font("segoe ui", 8)
        ToolTipInfo1.Body.Text = My.Resources.DOPPIO_CLIC_per_importare_lo_s
        ToolTipInfo1.Footer.Font = New Font("segoe ui", 8)
        ToolTipInfo1.Footer.Text = ""

        SuperToolTip1.SetToolTip(qb, ToolTipInfo1)

        Pannello.Items.Add(qb)

        ' The item is added to the panel before DXFViewer.DXFDisegnaBis draws that single layer of
        ' the shared model into it.
        Strumenti.DXFViewer.DXFDisegnaBis(model, qb, nomefile, nomeLayer)

    End Sub

    Public Sub RiempiComboZone()
        On Error Resume Next
        cmbZona.Items.Clear()
        For i = 0 To LeZone.Count - 1
            ' Each zone shows the second element of its LeZone entry, in list order.
            cmbZona.Items.Add(LeZone(i).Item2)
        Next
        ' The first zone is preselected when the list is not empty; an empty list leaves no
        ' selection.
        If cmbZona.Items.Count > 0 Then cmbZona.SelectedIndex = 0
        cmbZona.EndUpdate()
    End Sub


End Class
End Namespace
