' Formats the two layer grids of the structure editor (foglio and foglioCAM), edits or adds
' materials through a modal dialog, maps points on the opaque-structure drawing to layer numbers,
' and builds the menu of alternative materials. Struttura_SistemaRighe walks both grids row by
' row, using the same row index in each, and lets column 9 of foglio decide which of two cell
' layouts each row gets. The two material routines reload the material tree after a save, then
' look for the saved id in it. Every routine starts with On Error Resume Next, so a failing
' statement is skipped silently and execution continues with the next one.
Imports Syncfusion.Windows.Forms.Grid
Imports Termolog.Strumenti
Imports Termolog.Computi
Imports Termolog.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Drawing of the opaque structure; its ListOfX and ListOfY boundary lists are what
    ''' Struttura_HitTestStrato searches.
    ''' </summary>
    Private WithEvents p_DisegnoOpaca As Archivi.Draw.DrawOpaca

    ''' <summary>
    ''' Both grids stay inside BeginUpdate/EndUpdate for the whole pass, and the two EndUpdate calls
    ''' still run after a failing statement because errors are skipped rather than ending the
    ''' routine.
    ''' </summary>
    Private Sub Struttura_SistemaRighe()
        On Error Resume Next
        If foglio Is Nothing Then Exit Sub
        ' Width left for column 1 after 18 units are set aside.
        Dim restStatic As Single = Me.foglio.Width - 18
        Me.foglio.BeginUpdate()
        Me.foglioCAM.BeginUpdate()


        ' Columns 2, 3, 8 and 23 are fixed at 65. Their sum plus 2 is subtracted from restStatic
        ' to give column 1 its width.
        Me.foglio.ColWidths.SetSize(2, 65)
        Me.foglio.ColWidths.SetSize(3, 65)
        Me.foglio.ColWidths.SetSize(8, 65)
        Me.foglio.ColWidths.SetSize(23, 65)

        Dim totale As Single
        totale += Me.foglio.ColWidths.GetSize(2)
        totale += Me.foglio.ColWidths.GetSize(3)
        totale += Me.foglio.ColWidths.GetSize(8)
        totale += Me.foglio.ColWidths.GetSize(23) + 2

        ' Column 1 takes the remaining width, capped at 400. For example, a grid 700 wide gives
        ' 682 − 262 = 420, which is capped to 400, and a grid 500 wide gives 220. When nothing is
        ' left, column 1 keeps its current width.
        If restStatic > totale Then
            Dim res As Double = restStatic - totale

            If res > 400 Then
                Me.foglio.ColWidths.SetSize(1, 400)
            Else
                Me.foglio.ColWidths.SetSize(1, res)
            End If

        End If


        Me.foglio.DefaultGridBorderStyle = GridBorderStyle.None
        Me.foglioCAM.DefaultGridBorderStyle = GridBorderStyle.None

        ' Filled only once, so repeated calls add no duplicate choices. The same list is handed to
        ' every column 33 combo below.
        If Me.srangeKm.Count = 0 Then
            Me.srangeKm.Add("<150")
            Me.srangeKm.Add("150-250")
            Me.srangeKm.Add("250-300")
            Me.srangeKm.Add("(nessuno)")

        End If

        Dim cont, lastRow As Integer

        lastRow = Me.Struttura_dammiLastRow()
        Dim vetro As Boolean

        ' Computed once before the loop. It only gates the 101/102 handling of columns 10 and 11.
        vetro = Struttura_isVetro(True)
        For cont = 1 To lastRow ' Righe

            Me.foglio.Item(cont, 1).WrapText = False
            Me.foglio.Item(cont, 1).Trimming = StringTrimming.EllipsisCharacter
            Me.foglioCAM.Item(cont, 1).WrapText = False
            Me.foglioCAM.Item(cont, 1).Trimming = StringTrimming.EllipsisCharacter

            ' Borders and bold are reset on every pass. This clears the closing bottom border of
            ' an earlier call when the last row has moved.
            Me.foglio.RowStyles(cont).Borders.ResetAll()
            Me.foglio.RowStyles(cont).Font.Bold = False
            Me.foglioCAM.RowStyles(cont).Borders.ResetAll()
            Me.foglioCAM.RowStyles(cont).Font.Bold = False

            ' Rows whose column 9 holds "0" get a tinted, read-only layout. The tint is red at
            ' alpha 30 when column 1 contains "interna" and blue when it contains "esterna",
            ' matched case-insensitively, and WhiteSmoke otherwise.
            If foglio.Item(cont, 9).CellValue = "0" Then

                If Me.foglio.Item(cont, 1).Text.ToLower.Contains("interna") Then
                    Me.foglio.RowStyles(cont).BackColor = Color.FromArgb(30, 255, 0, 0) ' RosaP9 da 30%
                Else
                    If Me.foglio.Item(cont, 1).Text.ToLower.Contains("esterna") Then
                        Me.foglio.RowStyles(cont).BackColor = Color.FromArgb(30, 0, 0, 255) 'BluP9 30%
                    Else
                        Me.foglio.RowStyles(cont).BackColor = Color.WhiteSmoke

                    End If

                End If
                ' Columns 31 and 32 are made Static and several value cells are blanked, so these
                ' rows show nothing to edit.
                Me.foglio.Item(cont, 31).CellType = "Static"
                Me.foglio.Item(cont, 32).CellType = "Static"

                Me.foglio(cont, 31).Text = ""
                Me.foglio(cont, 32).Text = ""
                Me.foglio(cont, 23).Text = ""
                Me.foglio(cont, 5).Text = ""
                Me.foglio(cont, 30).Text = ""
                Me.foglio(cont, 29).Text = ""
                Me.foglio(cont, 28).Text = ""
                Me.foglio(cont, 35).Text = ""
                Me.foglio(cont, 2).Text = ""
                Me.foglio(cont, 33).Text = ""


                ' foglioCAM picks its tint from its own column 2 text, but the branch itself is
                ' still decided by foglio column 9 on the same row index.
                If Me.foglioCAM.Item(cont, 2).Text.ToLower.Contains("interna") Then
                    Me.foglioCAM.RowStyles(cont).BackColor = Color.FromArgb(30, 255, 0, 0)
                Else
                    If Me.foglioCAM.Item(cont, 2).Text.ToLower.Contains("esterna") Then
                        Me.foglioCAM.RowStyles(cont).BackColor = Color.FromArgb(30, 0, 0, 255)
                    Else
                        Me.foglioCAM.RowStyles(cont).BackColor = Color.WhiteSmoke

                    End If

                End If
                Me.foglioCAM.Item(cont, 4).CellType = "Static"
                Me.foglioCAM.Item(cont, 7).CellType = "Static"

                Me.foglioCAM(cont, 4).Text = ""
                Me.foglioCAM(cont, 7).Text = ""
                Me.foglioCAM(cont, 3).Text = ""
                Me.foglioCAM(cont, 5).Text = ""
                Me.foglioCAM(cont, 6).Text = ""

            Else
                ' Any other row gets the editable layout. Check boxes in columns 29, 31 and 32
                ' store 1 or 0, and column 33 is an exclusive combo over srangeKm whose button
                ' shows only on the current cell.
                Me.foglio.RowStyles(cont).BackColor = Color.White 'Bianco P9 100%
                Me.foglio.Item(cont, 29).CellType = "CheckBox"

                Me.foglio.Item(cont, 29).CheckBoxOptions.CheckedValue = 1
                Me.foglio.Item(cont, 29).CheckBoxOptions.UncheckedValue = 0


                Me.foglio.Item(cont, 31).CellType = "CheckBox"

                Me.foglio.Item(cont, 31).CheckBoxOptions.CheckedValue = 1
                Me.foglio.Item(cont, 31).CheckBoxOptions.UncheckedValue = 0


                Me.foglio.Item(cont, 32).CellType = "CheckBox"
                Me.foglio.Item(cont, 32).CheckBoxOptions.CheckedValue = 1
                Me.foglio.Item(cont, 32).CheckBoxOptions.UncheckedValue = 0
                Me.foglio.Item(cont, 33).CellType = "ComboBox"
                Me.foglio.Item(cont, 33).ChoiceList = srangeKm
                Me.foglio.Item(cont, 33).DropDownStyle = GridDropDownStyle.Exclusive
                Me.foglio.Item(cont, 33).ShowButtons = GridShowButtons.ShowCurrentCell


                Me.foglio.Item(cont, 29).HorizontalAlignment = GridHorizontalAlignment.Center
                Me.foglio.Item(cont, 31).HorizontalAlignment = GridHorizontalAlignment.Center
                Me.foglio.Item(cont, 32).HorizontalAlignment = GridHorizontalAlignment.Center

                Me.foglio.Item(cont, 33).HorizontalAlignment = GridHorizontalAlignment.Left

                Me.foglioCAM.RowStyles(cont).BackColor = Color.White

                Me.foglioCAM.Item(cont, 4).CellType = "CheckBox"
                Me.foglioCAM.Item(cont, 4).CheckBoxOptions.CheckedValue = 1
                Me.foglioCAM.Item(cont, 4).CheckBoxOptions.UncheckedValue = 0
                Me.foglioCAM.Item(cont, 7).CellType = "CheckBox"
                Me.foglioCAM.Item(cont, 7).CheckBoxOptions.CheckedValue = 1
                Me.foglioCAM.Item(cont, 7).CheckBoxOptions.UncheckedValue = 0


            End If


            ' Value 101 makes columns 10 and 11 editable text. Value 102 blanks them and locks
            ' them. Any other value leaves their current type untouched.
            If vetro Then
                If Me.foglio(cont, 9).CellValue = 101 Then
                    Me.foglio.Item(cont, 11).CellType = "TextBox"
                    Me.foglio.Item(cont, 10).CellType = "TextBox"

                ElseIf Me.foglio(cont, 9).CellValue = 102 Then

                    Me.foglio(cont, 11).Text = ""
                    Me.foglio(cont, 10).Text = ""
                    Me.foglio.Item(cont, 11).CellType = "Static"
                    Me.foglio.Item(cont, 10).CellType = "Static"
                End If
            End If
            Me.foglio.RowStyles(cont).Trimming = StringTrimming.EllipsisCharacter


            ' These columns are locked on every row, whichever branch ran.
            Me.foglio.Item(cont, 24).CellType = "Static"
            Me.foglio.Item(cont, 3).CellType = "Static"
            Me.foglio.Item(cont, 23).CellType = "Static"
            Me.foglio.Item(cont, 8).CellType = "Static"
            Me.foglio.Item(cont, 5).CellType = "Static"

            Me.foglioCAM.RowStyles(cont).Trimming = StringTrimming.EllipsisCharacter

        Next

        ' Column 1 stays frozen while scrolling, and only lastRow receives the closing bottom
        ' border.
        Me.foglio.Cols.FreezeRange(1, 1)
        Me.foglio.RowStyles(lastRow).Borders.Bottom = Me.bordoChiusura
        Me.foglio.EndUpdate()


        'CAM
        Me.foglioCAM.Cols.FreezeRange(1, 1)
        Me.foglioCAM.RowStyles(lastRow).Borders.Bottom = Me.bordoChiusura
        Me.foglioCAM.EndUpdate()
    End Sub







    ''' <summary>
    ''' The material is loaded first so that the dialog's Adduttanza flag matches its type. After
    ''' the dialog closes, the tree is reloaded if something was saved. The routine then scrolls to
    ''' a node whose name matches the dialog's name text, and finally selects the node tagged with
    ''' the saved id.
    ''' </summary>
    Private Sub Archivio_ModificaMateriale(nomeDatabase As String, idMateriale As Integer)
        On Error Resume Next
        Dim mat1 As New Archivi.Elementi.Materiale

        mat1.RetrieveFromId(nomeDatabase, idMateriale, True)
        Using f As New Archivi.frm_Materiale(Me.progettoCorrente, nomeDatabase, idMateriale, Me.FolderTemp)
            f.Adduttanza = mat1.Tipo = Archivi.Elementi.Materiale.E_TIPO.Adduttanza
            f.PreparaPerModifica()
            f.ShowDialog()

            ' A zero id means nothing was saved, so the tree is not rebuilt.
            If f.idUltimoMaterialeInserito <> 0 Then
                Call Me.Materiali_Carica()
            End If

            Dim nodo() As DevComponents.AdvTree.Node = Me.TWElencoMateriali.Nodes.Find(f.txtNome.Text, True)
            If nodo.Length > 0 Then
                nodo(0).EnsureVisible()
            End If

            ' Only the root nodes' direct children are searched. Exit Sub at the first match still
            ' disposes the dialog, because it leaves the Using block.
            For cont = 0 To TWElencoMateriali.Nodes.Count - 1
                For cont1 = 0 To Me.TWElencoMateriali.Nodes(cont).Nodes.Count - 1
                    If Me.TWElencoMateriali.Nodes(cont).Nodes(cont1).Tag = f.idUltimoMaterialeInserito Then
                        Me.TWElencoMateriali.SelectedNode = Me.TWElencoMateriali.Nodes(cont).Nodes(cont1)
                        Me.TWElencoMateriali.Nodes(cont).Nodes(cont1).EnsureVisible()
                        Exit Sub
                    End If

                Next
            Next

        End Using


    End Sub
    ''' <summary>
    ''' The dialog opens with id 0 for a new material. When it saves into a database other than
    ''' nomeDb, the material is also copied into Programma.Nome_db(). Locating and selecting the
    ''' node then works as in Archivio_ModificaMateriale.
    ''' </summary>
    Private Sub Archivio_NuovoMateriale(nomeDatabase As String)
        On Error Resume Next
        Using f As New Archivi.frm_Materiale(Me.progettoCorrente, nomeDatabase, 0, Me.FolderTemp)
            f.PreparaPerNuovo()
            f.ShowDialog()
            If f.idUltimoMaterialeInserito <> 0 Then
                Call Me.Materiali_Carica()

                ' Database names are compared case-insensitively, so "Base" and "base" count as
                ' the same one and no copy is made.
                If Not Me.nomeDb.ToLower = nomeDatabase.ToLower Then

                    Dim mat As New Archivi.Elementi.Materiale
                    ' The copy is read from nomeDatabase, where the dialog saved it, using the new
                    ' id. Only then is it written to Programma.Nome_db() with Id
                    ' cleared.
                    mat.RetrieveFromId(nomeDatabase, f.idUltimoMaterialeInserito, False)
                    mat.Id = 0
                    mat.writeOnDB(Programma.Nome_db(), False, False, Nothing)

                End If
            End If

            Dim nodo() As DevComponents.AdvTree.Node = Me.TWElencoMateriali.Nodes.Find(f.txtNome.Text, True)
            If nodo.Length > 0 Then
                nodo(0).EnsureVisible()
            End If

            For cont = 0 To TWElencoMateriali.Nodes.Count - 1
                For cont1 = 0 To Me.TWElencoMateriali.Nodes(cont).Nodes.Count - 1
                    If Me.TWElencoMateriali.Nodes(cont).Nodes(cont1).Tag = f.idUltimoMaterialeInserito Then
                        Me.TWElencoMateriali.SelectedNode = Me.TWElencoMateriali.Nodes(cont).Nodes(cont1)
                        Me.TWElencoMateriali.Nodes(cont).Nodes(cont1).EnsureVisible()
                        Exit Sub
                    End If

                Next
            Next


        End Using

    End Sub

    ''' <summary>
    ''' Returns the 1-based number of the first interval between consecutive boundaries that
    ''' contains the point, or -1 if none does. Y boundaries are used when cmbDisposizione reads
    ''' "orizzontale" in any case, X boundaries otherwise. Bounds are inclusive, so with ListOfY {0,
    ''' 20, 50}: y = 20 gives 1, y = 35 gives 2, and y = 60 gives -1. Fewer than two boundaries
    ''' always gives -1.
    ''' </summary>
    Private Function Struttura_HitTestStrato(x As Single, y As Single) As Integer
        On Error Resume Next

        If Me.cmbDisposizione.Text.ToLower = "orizzontale" Then


            For cont = 0 To Me.p_DisegnoOpaca.ListOfY.Count - 2
                If y >= Me.p_DisegnoOpaca.ListOfY(cont) And y <= Me.p_DisegnoOpaca.ListOfY(cont + 1) Then
                    Return cont + 1
                End If

            Next
        Else

            For cont = 0 To Me.p_DisegnoOpaca.ListOfX.Count - 2
                If x >= Me.p_DisegnoOpaca.ListOfX(cont) And x <= Me.p_DisegnoOpaca.ListOfX(cont + 1) Then
                    Return cont + 1
                End If

            Next

        End If
        Return -1
    End Function

    ''' <summary>
    ''' The strato argument is the foglio row. The result is value × (1/U_Limite − 1/U), where value
    ''' is that row's column 8, converted to thousandths and rounded. It is 0 when the structure's U
    ''' is 0 or the row's column 9 is 0. Struttura_AggiornaToolTipVerificaU runs before U_Limite is
    ''' read. For example, U = 0.5, U_Limite = 0.3 and a column 8 value of 0.04 give 0.04 × (3.333 −
    ''' 2) = 0.0533, which returns 54. A U_Limite above U makes the result negative.
    ''' </summary>
    Private Function Calcolo_CalcolaLMancante(strato As Integer) As Single
        On Error Resume Next


        If Me.p_Struttura.U = 0 Then Return 0
        Struttura_AggiornaToolTipVerificaU()
        Dim U_Limite As Single = Me.Calcolo_CalcolaULimiteRispettoAllaForm
        Dim RsegaDivise As Single
        If Me.foglio.Item(strato, 9).CellValue = 0 Then Return 0


        RsegaDivise = 1 / Me.p_Struttura.U


        Dim spessoreAggiunto As Single

        spessoreAggiunto = Me.foglio(strato, 8).CellValue * (1 - (U_Limite * RsegaDivise)) / U_Limite

        ' Adding 0.5 before the "0" format does the rounding. The formatted string is then
        ' converted back to Single for the return value.
        Return Format(spessoreAggiunto * 1000 + 0.5, "0")
    End Function

    ''' <summary>
    ''' Picks the opaque-structure subtype from cmbTipo's exact text to refill cmbDisperdeVerso.
    ''' Only "Parete" passes the chkMuroTrombe state, as True in the fifth argument. Any text not
    ''' listed leaves the combo as it was.
    ''' </summary>
    Private Sub riempiComboVerso()
        On Error Resume Next
        Select Case cmbTipo.Text
            Case "Parete"

                If Me.chkMuroTrombe.Checked Then
                    ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_OPACA.Parete, , True, False)
                Else
                    ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_OPACA.Parete, , False, False)
                End If

            Case "Porta"
                ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_OPACA.E_PORTE, , False, False)
            Case "Cassonetto"
                ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_OPACA.Cassonetto, , False, False)

            Case "Vetro"
                ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_OPACA.E_ELEMENTOTRASPARENTE, , False, False)
            Case "Pavimento"
                ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_OPACA.Pavimento, , False, False)
            Case "Soffitto"
                ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_OPACA.Soffitto, , False, False)
            Case "Copertura"
                ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_OPACA.Copertura, , False, False)

        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds contextMenuStrip2 with two labelled groups separated by a separator. The first
    ''' group comes from a lookup with False as the fifth argument, and the second from the same
    ''' lookup with True. Each item carries the material id in Tag and is wired to
    ''' menuMaterialeClick.
    ''' </summary>
    Private Sub Struttura_EstraiMaterialiDaCategoria(Categoria As String, lambdaCutOff As Single)
        On Error Resume Next


        Dim listaNomiMateriali As List(Of String) = Nothing, listaIdMateriali As List(Of Integer) = Nothing, listaLambdaMateriali As List(Of Double) = Nothing
        Dim FormattazioneU As String = Formattazione.FormatU
        Call Archivi.Elementi.clCollezioneMateriali.GetMaterialiDaCategoriaFiltraSuLambda(Me.nomeDb, 10, Categoria, lambdaCutOff, False, listaNomiMateriali, listaIdMateriali, listaLambdaMateriali)

        ' Clearing first keeps items from an earlier category out of the menu.
        contextMenuStrip2.Items.Clear()


        Dim lbi As ToolStripMenuItem
        Dim sep As ToolStripSeparator

        Dim lb0 As New ToolStripLabel
        lb0.Text = String.Format(My.Resources.Materiali_più_isolanti_con_tra, lambdaCutOff.ToString(FormattazioneU))
        lb0.Font = Programma.fontNuovoBold
        Me.contextMenuStrip2.Items.Add(lb0)

        For cont = 0 To listaNomiMateriali.Count - 1
            lbi = New ToolStripMenuItem
            lbi.Name = String.Format("mnuMateriale{0}", listaIdMateriali(cont).ToString)

            ' Each item reads like "[λ=value W/mk] name", with λ written in the U format.
            lbi.Text = String.Format("[λ={1} W/mk] {0}", listaNomiMateriali(cont), listaLambdaMateriali(cont).ToString(FormattazioneU))
            lbi.ToolTipText = "Clicca per sostituire il materiale corrente"
            lbi.Tag = listaIdMateriali(cont)
            Me.contextMenuStrip2.Items.Add(lbi)

            AddHandler lbi.Click, AddressOf menuMaterialeClick
            lbi = Nothing
        Next

        sep = New ToolStripSeparator
        Me.contextMenuStrip2.Items.Add(sep)

        Dim lb1 As New ToolStripLabel

        lb1.Text = String.Format(My.Resources.Materiali_meno_isolanti_con_tr, lambdaCutOff.ToString(FormattazioneU))
        lb1.Font = Programma.fontNuovoBold
        Me.contextMenuStrip2.Items.Add(lb1)

        ' The same three list variables are passed again, and the loop below reads whatever this
        ' second call leaves in them.
        Call Archivi.Elementi.clCollezioneMateriali.GetMaterialiDaCategoriaFiltraSuLambda(Me.nomeDb, 10, Categoria, lambdaCutOff, True, listaNomiMateriali, listaIdMateriali, listaLambdaMateriali)

        For cont = 0 To listaNomiMateriali.Count - 1
            lbi = New ToolStripMenuItem
            lbi.Name = String.Format("mnuMateriale{0}", listaIdMateriali(cont).ToString)
            lbi.Text = String.Format("[λ={1} W/mk] {0}", listaNomiMateriali(cont), listaLambdaMateriali(cont).ToString(FormattazioneU))
            lbi.ToolTipText = "Clicca per sostituire il materiale corrente"
            lbi.Tag = listaIdMateriali(cont)
            Me.contextMenuStrip2.Items.Add(lbi)

            AddHandler lbi.Click, AddressOf menuMaterialeClick

            lbi = Nothing
        Next
        ' The menu is attached to foglio only after both groups are in place.
        Me.foglio.ContextMenuStrip = Me.ContextMenuStrip2

    End Sub
End Class
