' Compares saved result images of up to three project scenarios side by side. Each scenario is a
' folder from scenario_1 to scenario_20 under ClGlobal.folderTemp. New_Load lists the existing
' folders as checkable tree nodes whose Tag holds the folder path. Aggiorna then shows, for each
' checked folder, the PNG of the current result kind and the text of its commento.txt. The shared
' index pIndex picks the result kind from two parallel lists and is moved by the previous and next
' buttons. Reordering renames folders on disk and then reloads the tree, so the order is stored in
' the folder number, not in the node position.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class frmScenari

    '
    '   In questo form si comparano i risultati ottenuti con diversi scenari
    '

    '
    '   La cartella dove vengono salvati gli scenari e' dentro alla cartella temporanea e si chiama
    '       {prj}\tmp\scenario_1
    '       {prj}\tmp\scenario_2
    '
    '   per ogni cartella scenario ci sono:
    '       .png            - le immagini dei risultati   
    '       commento.txt    - il file di testo 


    Dim pIndex As Integer       '   Indice della form        
    Dim listaRisultati As List(Of String)       '   Lista con l'elenco delle immagini da confrontare

    ''' <summary>
    ''' Display titles, kept in the same order as listaRisultati so that one pIndex gives a file
    ''' base name there and its title here; both lists must stay the same length.
    ''' </summary>
    Private listaNomiRisultati As List(Of String)

    '
    '   Costruttore della form
    '
    Public Sub New()
        On Error Resume Next

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        '
        listaRisultati = New List(Of String)
        ' Eleven base names of the result images; Aggiorna appends .png and looks for that file in
        ' each scenario folder.
        listaRisultati.AddRange(New String() {"ris_sup", "ris_edificio", "ris_impatto", "ris_cons", "ris_geotermia", "ris_parvent", "ris_solarefv", "ris_solareth", "ris_tettoverde", "ris_col", "ris_relamping"})
        listaNomiRisultati = New List(Of String)
        listaNomiRisultati.AddRange(New String() {"Geometria dell'edificio", "Fabbisogni di energia", "Impatto ambientale", "Consumi di combustibile ed elettricità", "Geotermia", "Pareti ventilate",
                                                  "Impianto fotovoltaico", "Impianto solare termico", "Tetto verde", "Colonnine", "Illuminazione"})


        ' Each button is passed to Tooltip.Tooltip_CreaSuper through this IComponent variable and
        ' is then assigned back to its own field.
        Dim newControl As System.ComponentModel.IComponent
        '
        '   Assegno i tooltip
        '
        newControl = Me.btnEliminaScenario
        Tooltip.Tooltip_CreaSuper(newControl, "ELIMINA SCENARIO", "Elimina lo scenario selezionato", Nothing)
        Me.btnEliminaScenario = newControl
        '
        newControl = Me.btnElimina_tuttigliscenari
        Tooltip.Tooltip_CreaSuper(newControl, "ELIMINA TUTTI", "Elimina tutti gli scenari", Nothing)
        Me.btnElimina_tuttigliscenari = newControl
        '
        newControl = Me.btnScenario_Edit
        Tooltip.Tooltip_CreaSuper(newControl, "RINOMINA", "Rinomina lo scenario selezionato", Nothing)
        Me.btnScenario_Edit = newControl
        '
        newControl = Me.btndopo
        Tooltip.Tooltip_CreaSuper(newControl, "AVANTI", "Passa al prossimo risultato", Nothing)
        Me.btndopo = newControl
        '
        newControl = Me.btnPrima
        Tooltip.Tooltip_CreaSuper(newControl, "INDIETRO", "Torna al precedente risultato", Nothing)
        Me.btnPrima = newControl
        '
        newControl = Me.btnScenario_SpostaGiu
        Tooltip.Tooltip_CreaSuper(newControl, "SPOSTA DOPO", "Sposta lo scenario in basso", Nothing)
        Me.btnScenario_SpostaGiu = newControl
        '
        newControl = Me.btnScenario_SpostaSu
        Tooltip.Tooltip_CreaSuper(newControl, "SPOSTA PRIMA", "Sposta lo scenario in alto", Nothing)
        Me.btnScenario_SpostaSu = newControl

        ' pIndex is still 0 here, so the title starts on the first entry, Geometria dell'edificio.
        Me.lblTitolo.Text = listaNomiRisultati(pIndex)
    End Sub

    '
    '   Carica elenco degli scenari
    '
    Public Sub New_Load()
        On Error Resume Next

        AdvTree1.BeginUpdate()
        AdvTree1.Nodes.Clear()

        Dim nfld As String
        Dim txt As String
        Dim nt As String
        Dim t As String
        Dim n As Node
        ' Fixed range of scenario numbers from 1 to 20. Missing folders are skipped, so gaps are
        ' allowed and each node label keeps its folder's number: folders 2 and 5 give the nodes
        ' Scenario 2 and Scenario 5, in that order.
        For i As Integer = 1 To 20
            '   Cartelle dei risultati
            nfld = IO.Path.Combine(ClGlobal.folderTemp, "scenario_" & i.ToString)
            If Not IO.Directory.Exists(nfld) Then Continue For
            nt = String.Format("Scenario {0}", i.ToString)
            t = IO.Path.Combine(nfld, "commento.txt")
            txt = ""
            ' If commento.txt is missing or unreadable, On Error Resume Next skips this assignment
            ' and txt keeps the empty string set just above.
            txt = IO.File.ReadAllText(t)
            If txt = "" Then txt = ""
            n = New Node(nt)
            ' The comment follows the first '<' of the label; the edit handler rebuilds the label
            ' by cutting it at that '<'.
            n.Text &= String.Format("<br/><font color='Gray'>{0}</font>", txt)
            ' The folder path kept in Tag is what Aggiorna, the delete handler and numeroScenario
            ' read back.
            n.Tag = nfld
            n.Image = My.Resources.Resources.generica_TV_2
            n.Tooltip = txt
            n.CheckBoxVisible = True
            AdvTree1.Nodes.Add(n)
        Next
        AdvTree1.EndUpdate()

        AdvTree1.ShowToolTips = True

        ' Checking each node raises AfterCheck, which calls Aggiorna, so this branch needs no
        ' direct call. With zero nodes neither branch calls Aggiorna.
        If AdvTree1.Nodes.Count <= 3 Then
            '
            '   se ci sono meno di 3 elementi li attivo automaticamente
            '
            For i As Integer = 0 To AdvTree1.Nodes.Count - 1
                AdvTree1.Nodes(i).Checked = True
            Next
        Else
            '
            '   aggiorno l'interfaccia grafica
            '
            Aggiorna()
        End If
        '
        '   se non ci sono scenari - elimino tutto
        '
        PanelNoScenari.Visible = (AdvTree1.Nodes.Count = 0)
    End Sub

    ''' <summary>
    ''' Rebuilds the comparison panel from scratch. It disposes the previous images, hides the three
    ''' slots, then fills them from the checked nodes in tree order. Only the first three checked
    ''' scenarios get a slot; a fourth or later one still advances idx but matches no case.
    ''' </summary>
    Private Sub Aggiorna()
        On Error Resume Next

        TableLayoutPanel1.SuspendLayout()
        '
        '   Non ci sono risultati - elimino tutte le immagini
        '
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Nothing
        If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose()
        PictureBox2.Image = Nothing
        If PictureBox3.Image IsNot Nothing Then PictureBox3.Image.Dispose()
        PictureBox3.Image = Nothing
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        PictureBox3.Visible = False
        txtTit1.Visible = False
        txtTit2.Visible = False
        txtTit3.Visible = False

        '
        '   Compilo l'elenco degli scenari selezionati
        '
        Dim lstChecked As New List(Of String)
        Dim n As Node
        For Each n In AdvTree1.Nodes
            If n.Checked Then
                lstChecked.Add(n.Tag.ToString)
            End If
        Next

        '
        '   Carico le immagini
        '
        txtTit1.Text = ""
        txtTit2.Text = ""
        txtTit3.Text = ""

        If lstChecked.Count > 0 Then
            Dim idx As Integer = 1
            For Each fld As String In lstChecked
                Dim nf As String = IO.Path.Combine(fld, "commento.txt")
                Dim imgf As String = IO.Path.Combine(fld, listaRisultati(pIndex) & ".png")
                ' A missing result image is first created on disk as a placeholder, so the file
                ' exists for this load and for later ones.
                If Not IO.File.Exists(imgf) Then
                    creaVuoto(imgf)
                End If

                Select Case idx
                    Case 1
                        PictureBox1.Image = Immagini.CaricaImmagine(imgf)
                        txtTit1.Text = IO.File.ReadAllText(nf)
                        PictureBox1.Visible = True
                        txtTit1.Visible = True
                        ' Called after the image is assigned, because it draws on the Image object
                        ' the PictureBox now holds; the file on disk stays unchanged.
                        CroppaImmagine(PictureBox1)
                    Case 2
                        PictureBox2.Image = Immagini.CaricaImmagine(imgf)
                        txtTit2.Text = IO.File.ReadAllText(nf)
                        PictureBox2.Visible = True
                        txtTit2.Visible = True
                        CroppaImmagine(PictureBox2)
                    Case 3
                        PictureBox3.Image = Immagini.CaricaImmagine(imgf)
                        txtTit3.Text = IO.File.ReadAllText(nf)
                        PictureBox3.Visible = True
                        txtTit3.Visible = True
                        CroppaImmagine(PictureBox3)
                End Select
                idx += 1
            Next
            lblTitolo.Text = listaNomiRisultati(pIndex)

            ' The navigation buttons are offered only when at least one scenario is checked.
            btndopo.Visible = True
            btnPrima.Visible = True
        Else
            lblTitolo.Text = "Seleziona gli scenari da confrontare..."

            btndopo.Visible = False
            btnPrima.Visible = False
        End If
        TableLayoutPanel1.ResumeLayout()

    End Sub
    '
    '   Faccio del bianco una riga intorno all'immagine 
    '   per eliminare le scritte delle targhette
    '
    Private Sub CroppaImmagine(pct As PictureBox)
        On Error Resume Next

        ' Paints a white band 31 pixels high over the top of the loaded image. Its width comes
        ' from the control rather than from the image, so only that top strip is covered.
        Using g As Graphics = Graphics.FromImage(pct.Image)
            g.FillRectangle(Brushes.White, 0, 0, pct.Width, 31)
        End Using
    End Sub
    '
    '   Creo a mano un nuovo risultato
    '
    Private Sub creaVuoto(nf As String)
        On Error Resume Next

        ' The placeholder is 469 by 206 pixels, white, with a silver one-pixel border and centered
        ' gray italic text.
        Dim w As Single = 469!
        Dim h As Single = 206!
        Dim f As New Font("Segoe UI", 12!, FontStyle.Italic)

        Using img As New Bitmap(w, h, Imaging.PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(img)
                g.Clear(Color.White)
                g.DrawRectangle(Pens.Silver, 0, 0, w - 1, h - 1)
                Dim sf As New StringFormat
                sf.Alignment = StringAlignment.Center
                sf.LineAlignment = StringAlignment.Center
                ' Moving the origin to the center and drawing at 0,0 with centered alignment puts
                ' the text in the middle of the bitmap.
                g.TranslateTransform(w / 2, h / 2)
                g.DrawString("risultato non disponibile", f, Brushes.Gray, 0, 0, sf)
                g.ResetTransform()
            End Using
            ' Saved while the bitmap is still open, at the path Aggiorna then loads through
            ' Immagini.CaricaImmagine.
            img.Save(nf, Imaging.ImageFormat.Png)
        End Using

        f.Dispose()
    End Sub
    '
    '   Ritorna la cartella dello scenario corrente
    '
    Private Function getCurrentFolder() As String
        On Error Resume Next
        '
        '   Verifico prima se c'è uno scenario selelionato 
        '
        If AdvTree1.SelectedNode Is Nothing Then
            ' Callers treat the empty string as no selection and do nothing further.
            MsgBox("Seleziona uno scenario", MsgBoxStyle.Information, "BRALEREX")
            Return ""
        End If

        Dim s = AdvTree1.SelectedNode.Tag.ToString
        Return s
    End Function
    '
    '   Sposta lo scenario cambiandone la numerazione
    '   es: scenario_3 -> scenario_9
    '
    '   La funzione deve considerare la cartella scenario vicina 
    '   se prima -> scambio con il precedente
    '   se dopo -> scambio con il successivo
    '
    Private Sub SpostaCartelle(p As String, num As Integer)
        On Error Resume Next

        ' f is the neighbouring folder scenario_num and p is the full path of the selected
        ' scenario; if the neighbour does not exist, no swap takes place.
        Dim f As String = IO.Path.Combine(ClGlobal.folderTemp, "scenario_" & num.ToString)           '   Cartella dopo/prima 
        If Not IO.Directory.Exists(f) Then Exit Sub

        '
        '   Cartelle temporanee -  se dovessero già esistere le elimino
        '
        Dim fn As String = IO.Path.Combine(ClGlobal.folderTemp, "scenario_n")
        ' scenario_n and scenario_m are scratch names. Any folder left under those names from an
        ' earlier interrupted swap is removed so the moves below can use them.
        If IO.Directory.Exists(fn) Then IO.Directory.Delete(fn, True)
        Dim fm As String = IO.Path.Combine(ClGlobal.folderTemp, "scenario_m")
        If IO.Directory.Exists(fm) Then IO.Directory.Delete(fm, True)

        '
        '   Sposto 
        '
        Err.Clear()
        ' Four-step swap through the scratch names: p to n, f to m, m to p, n to f. Err.Number is
        ' checked after each move, and on failure the moves already done are reversed; for
        ' example, if the third move fails, m goes back to f and n back to p. With p = scenario_3
        ' and num = 4, the old contents of scenario_3 end up in scenario_4 and the other way
        ' round.
        IO.Directory.Move(p, fn)
        If Err.Number = 0 Then
            IO.Directory.Move(f, fm)
            If Err.Number <> 0 Then
                IO.Directory.Move(fn, p)
            Else
                IO.Directory.Move(fm, p)
                If Err.Number <> 0 Then
                    IO.Directory.Move(fm, f)
                    IO.Directory.Move(fn, p)
                Else
                    IO.Directory.Move(fn, f)
                    If Err.Number <> 0 Then
                        IO.Directory.Move(p, f)
                        IO.Directory.Move(fn, p)
                    End If
                End If
            End If
        End If
        ' Resets the error state so that a failed move does not carry over to the code that
        ' follows.
        Err.Clear()

        '
        '   Ricarico
        '
        New_Load()
        ' New_Load rebuilds the tree from the renamed folders and so drops the previous check
        ' marks; this call then refreshes the panel to match.
        Aggiorna()

    End Sub

    Private Function numeroScenario(fld As String) As Integer
        ' Reads the number after the prefix in the folder name, so ...\scenario_7 gives 7. This
        ' function has no On Error handler, so a name without a number raises an error to the
        ' caller.
        Return CInt(IO.Path.GetFileName(fld).Substring("scenario_".Length))
    End Function

    Private Sub AdvTree1_AfterCheck(sender As Object, e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles AdvTree1.AfterCheck
        ' Any change to a check box refreshes the comparison, including the automatic checks made
        ' by New_Load.
        Aggiorna()
    End Sub

    Private Sub frmScenari_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        New_Load()
    End Sub

    Private Sub btnPrima_Click(sender As Object, e As EventArgs) Handles btnPrima.Click, btndopo.Click
        Select Case True
            Case sender Is btndopo
                '
                ' vai dopo
                '
                pIndex += 1
                ' Wraps around at both ends: next from the last of the 11 results (index 10) goes
                ' to 0, and previous from 0 goes to 10.
                If pIndex > listaRisultati.Count - 1 Then pIndex = 0
            Case sender Is btnPrima
                '
                '  vai prima
                '
                pIndex -= 1
                If pIndex < 0 Then pIndex = listaRisultati.Count - 1
        End Select
        Aggiorna()
    End Sub

    Private Sub btnElimina_tuttigliscenari_Click(sender As Object, e As EventArgs) Handles btnElimina_tuttigliscenari.Click, btnEliminaScenario.Click, btnScenario_Edit.Click, btnScenario_SpostaSu.Click, btnScenario_SpostaGiu.Click
        On Error Resume Next

        ' One handler serves five buttons and tells them apart by comparing sender with each
        ' button.
        Select Case True
            Case sender Is btnScenario_SpostaGiu
                '
                '   Sposto lo scenario in basso scambiandolo con il successivo
                '
                Dim fld As String = getCurrentFolder()
                If fld <> "" AndAlso IO.Directory.Exists(fld) Then
                    ' The folder number is read from the next node's folder name, so gaps in the
                    ' numbering are skipped.
                    Dim pos As Integer = AdvTree1.SelectedNode.Index
                    ' The last node has no successor, so it cannot move down.
                    If pos < AdvTree1.Nodes.Count - 1 Then
                        Dim newFldIndex = numeroScenario(AdvTree1.Nodes(pos + 1).Tag.ToString)
                        SpostaCartelle(fld, newFldIndex)
                    End If
                End If

            Case sender Is btnScenario_SpostaSu
                '
                '   Sposto lo scenario in alto scambiandolo con il precedente
                '
                Dim fld As String = getCurrentFolder()
                If fld <> "" AndAlso IO.Directory.Exists(fld) Then
                    Dim pos As Integer = AdvTree1.SelectedNode.Index
                    ' The first node has no predecessor, so it cannot move up.
                    If pos > 0 Then
                        Dim newFldIndex = numeroScenario(AdvTree1.Nodes(pos - 1).Tag.ToString)
                        SpostaCartelle(fld, newFldIndex)
                    End If
                End If

            Case sender Is btnScenario_Edit
                '
                '   Modifica il commento
                '
                Dim fld As String = getCurrentFolder()
                If fld <> "" AndAlso IO.Directory.Exists(fld) Then
                    Dim t As String = IO.Path.Combine(fld, "commento.txt")
                    ' frmScenario is prefilled with the current comment and hands back the edited
                    ' text through the same property.
                    Dim frm As New frmScenario
                    frm.commento = IO.File.ReadAllText(t)
                    '
                    '   Aggiorno il commento
                    '
                    If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        IO.File.WriteAllText(t, frm.commento)
                        Dim s As String = AdvTree1.SelectedNode.Text
                        ' Keeps the label up to the first '<': 'Scenario 3<br/><font
                        ' ...>old</font>' becomes 'Scenario 3'. The new comment is then appended
                        ' in the same markup New_Load uses.
                        s = s.Split("<"c)(0)
                        s &= String.Format("<br/><font color='Gray'>{0}</font>", frm.commento)
                        AdvTree1.SelectedNode.Text = s
                        Aggiorna()
                    End If
                End If

            Case sender Is btnEliminaScenario
                '
                '   ELimina gli scenari selezionati
                '
                Dim ris = MsgBox("Elimino gli scenari selezionati?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione")
                If ris = MsgBoxResult.No Then Exit Sub

                Dim f As String
                ' Nodes are collected here and removed after the loop, because removing them
                ' inside For Each would change the collection being enumerated.
                Dim lst As New List(Of Node)
                For Each n As Node In AdvTree1.Nodes
                    ' The tree selection, not the check boxes, decides what gets deleted.
                    If Not n.IsSelected Then Continue For
                    '
                    '   Cartella dello scenario
                    '
                    f = n.Tag.ToString
                    If IO.Directory.Exists(f) Then IO.Directory.Delete(f, True)
                    lst.Add(n)
                Next

                AdvTree1.BeginUpdate()
                For i As Integer = 0 To lst.Count - 1
                    AdvTree1.Nodes.Remove(lst(i))
                Next
                AdvTree1.EndUpdate()

                Aggiorna()

            Case sender Is btnElimina_tuttigliscenari
                '
                '   Elimina tutti gli scenari
                '
                Dim ris = MsgBox("Elimino tutti gli scenari presenti?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Attenzione")
                If ris = MsgBoxResult.No Then Exit Sub
                Dim f As String
                ' Deletes over the same fixed range 1 to 20 that New_Load scans, whatever nodes
                ' are currently shown.
                For i As Integer = 1 To 20
                    f = IO.Path.Combine(ClGlobal.folderTemp, "scenario_" & i.ToString)
                    If IO.Directory.Exists(f) Then IO.Directory.Delete(f, True)
                Next

                AdvTree1.Nodes.Clear()
                ' With no folders left, New_Load shows PanelNoScenari.
                New_Load()

        End Select

    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint, PictureBox2.Paint, PictureBox3.Paint
        On Error Resume Next

        Dim pct As PictureBox = CType(sender, PictureBox)
        ' The silver border is drawn around every slot on each paint.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pct.Width - 1, pct.Height - 1)
        '
        '   se l'immagine non è disponibile
        '
        If pct.Image Is Nothing Then
            ' Without an image, the slot shows the same 'risultato non disponibile' text that
            ' creaVuoto writes into placeholder files, centered with the same translate-and-center
            ' method.
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            e.Graphics.TranslateTransform(pct.Width / 2, pct.Height / 2)
            e.Graphics.DrawString("risultato non disponibile", pct.Font, Brushes.Gray, 0, 0, sf)
            e.Graphics.ResetTransform()
        End If
    End Sub

    Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick
        ' Double-clicking a scenario opens the comment editor through the edit button's handler,
        ' which works on the selected node.
        btnScenario_Edit.PerformClick()
    End Sub

    Private Sub frmScenari_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                ' Delete runs the delete-selected handler, including its confirmation prompt;
                ' Escape closes the form.
                btnEliminaScenario.PerformClick()
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub
End Class
