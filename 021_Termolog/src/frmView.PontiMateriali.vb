' Fills the form's two lists from the archive: thermal bridges go into ListView1, grouped by
' upper-case category and drawn with pictures, and materials go into AdvTree1 as norm, then
' category, then material nodes. Each loader turns the cmbOrdina index into a sort key stored in
' btnFiltro.Tag and reads the search box and the favourites button before querying.
' MostraElementiMateriali builds the top-level norm nodes, and MostraElementiMaterialiTutti adds
' categories and materials only under norm nodes it finds by name, so it needs those nodes to
' exist first. Item names such as "ponte" plus Id let TrovaStruttura select a row again, and the
' Nuovo_Ponte procedures call Nuova with flags raised only for that call.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti.Formattazione
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports System.IO
Imports Syncfusion.Windows.Forms.Grid
Imports DevComponents.AdvTree

Partial Public Class frmView
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Gestione"

    ''' <summary>The column titles in the interface language; the program speaks only Italian, so the text comes back as it is.</summary>
    Private Shared Function T(testo As String) As String
        Return testo
    End Function

#Region "Ponti"

    ''' <summary>
    ''' Queries the bridges with the chosen sort key and search text, then rebuilds the groups,
    ''' loads the bridge pictures if they are not already loaded, and adds one row per bridge.
    ''' </summary>
    Private Sub MostraElementiArchivio_Ponti()

        ' Any runtime error here moves on to the next statement, so a picture that fails to load
        ' or a missing group leaves the list partly filled instead of stopping the method.
        On Error Resume Next


        ListView1.BeginUpdate()

        ListView1.Columns(1).Text = "Ψ [" & T("W/mK") & "]"
        ListView1.Columns(2).Text = T("Spessore") & " [mm]"
        ListView1.Columns(1).TextAlign = HorizontalAlignment.Right
        ListView1.Columns(2).TextAlign = HorizontalAlignment.Right

        ' The first column takes what is left after the two 100-pixel columns and 6 pixels of
        ' margin, e.g. a 600-pixel list with a 17-pixel scroll bar gives 600 - 17 - 200 - 6 = 377;
        ' columns 3 to 6 are hidden by a zero width.
        ListView1.Columns(0).Width = ListView1.Width - SystemInformation.VerticalScrollBarWidth - 200 - 6
        ListView1.Columns(1).Width = 100
        ListView1.Columns(2).Width = 100
        ListView1.Columns(3).Width = 0
        ListView1.Columns(4).Width = 0
        ListView1.Columns(5).Width = 0
        ListView1.Columns(6).Width = 0

        ' btnFiltro.Tag holds the sort key that RetrieveFromDB gets. An index outside 0 to 7
        ' leaves the previous Tag in place.
        Select Case cmbOrdina_SelectedIndex()

            Case 0 : btnFiltro.Tag = clCollezionePontiTermici.E_ORDINA_PONTI.Descrizione_asc
            Case 1 : btnFiltro.Tag = clCollezionePontiTermici.E_ORDINA_PONTI.Trasmittanza_asc
            Case 2 : btnFiltro.Tag = clCollezionePontiTermici.E_ORDINA_PONTI.id_asc
            Case 3 : btnFiltro.Tag = clCollezionePontiTermici.E_ORDINA_PONTI.data_asc
            Case 4 : btnFiltro.Tag = clCollezionePontiTermici.E_ORDINA_PONTI.Descrizione_desc
            Case 5 : btnFiltro.Tag = clCollezionePontiTermici.E_ORDINA_PONTI.Trasmittanza_desc
            Case 6 : btnFiltro.Tag = clCollezionePontiTermici.E_ORDINA_PONTI.id_desc
            Case 7 : btnFiltro.Tag = clCollezionePontiTermici.E_ORDINA_PONTI.data_desc


        End Select


        Me.Cursor = Cursors.WaitCursor

        Dim oPonti As New clCollezionePontiTermici

        Call oPonti.RetrieveFromDB(nomeDB, btnFiltro.Tag, CStr(txtCercaGenerale.Text))


        Dim itmX As ListViewItem


        ' Groups are rebuilt each time so categories with no bridges left disappear; the
        ' "Preferite" group is added first and only when favourites are shown.
        ListView1.Groups.Clear()


        If btnPreferito.Checked Then
            Dim gp As New ListViewGroup("Preferite", "Preferite")
            ListView1.Groups.Add(gp)
        End If

        For i As Integer = 0 To oPonti.Count - 1
            Dim gp As New ListViewGroup(oPonti(i).Categoria.ToUpper, oPonti(i).Categoria.ToUpper)
            ' Several bridges share a category, so a group is added only when no group with that
            ' upper-case name exists yet.
            If ListView1.Groups(gp.Name) Is Nothing Then
                ListView1.Groups.Add(gp)
            End If
        Next

        ' The Tag marks which picture set the image list holds; the folder is read from disk only
        ' when it is not already "ponti", and it is set after loading so later refreshes reuse the
        ' images.
        If ImageList1.Tag <> "ponti" Then

            Dim collezioneImm() As String = Directory.GetFiles(Strumenti.Programma.Folder_ImmaginiPonti(), "*.gif", SearchOption.TopDirectoryOnly)
            ImageList1.Images.Clear()

            ' The image size is set after clearing, so every picture added afterwards is scaled to
            ' 155 by 125.
            ImageList1.ImageSize = New Size(155, 125)

            For Each fn As String In collezioneImm
                Dim nomeFile As String = Path.GetFileName(fn)
                ' Dropping the last four characters removes ".gif", e.g. "nodo1.gif" gives the key
                ' "nodo1"; bridges without their own picture look up this key through their
                ' Codice.
                nomeFile = Strings.Left(nomeFile, Len(nomeFile) - 4)
                Err.Clear()
                ImageList1.Images.Add(nomeFile, Strumenti.Immagini.CaricaImmagine(fn))
                If Err.Number <> 0 Then
                End If
            Next

            ' A second pass adds PNG pictures whose names contain a hyphen, keyed the same way
            ' because ".png" is also four characters.
            collezioneImm = Directory.GetFiles(Strumenti.Programma.Folder_ImmaginiPonti(), "*-*.png", SearchOption.TopDirectoryOnly)

            For Each fn As String In collezioneImm
                Dim nomeFile As String = Path.GetFileName(fn)
                nomeFile = Strings.Left(nomeFile, Len(nomeFile) - 4)
                Err.Clear()
                ImageList1.Images.Add(nomeFile, Strumenti.Immagini.CaricaImmagine(fn))
                If Err.Number <> 0 Then
                End If
            Next


        End If

        ImageList1.Tag = "ponti"



        ListView1.Items.Clear()

        For i As Integer = 0 To oPonti.Count - 1

            Dim p As PonteTermico = oPonti(i)


            itmX = ListView1.Items.Add(p.Nome & " - U=" & Format(p.PsiE, FormatU) & " ")
            ' A bridge with no picture path uses the folder picture named by its Codice; with a
            ' path, a missing file whose path mentions the program name is looked for under the
            ' same file name in the executable's picture folder, and that new path is written back
            ' into the bridge.
            If p.Immagine = "" Then
                itmX.ImageKey = p.Codice
            Else
                If Not System.IO.File.Exists(p.Immagine) Then
                    If p.Immagine.Contains(Strumenti.Programma.NomeProgrammaCTI) Then
                        p.Immagine = IO.Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini(), IO.Path.GetFileName(p.Immagine))
                    End If
                End If

                If System.IO.File.Exists(p.Immagine) Then
                    ' An older entry under the same path key is removed first, so the key points
                    ' to the picture just read from disk.
                    If ImageList1.Images.ContainsKey(p.Immagine) Then
                        ImageList1.Images.RemoveByKey(p.Immagine)
                    End If
                    ImageList1.Images.Add(p.Immagine, Strumenti.Immagini.CaricaImmagine(p.Immagine))
                    itmX.ImageKey = p.Immagine
                Else
                    itmX.ImageKey = p.Codice
                End If

            End If
            ' The Tag packs the fields as Id|calculation method as an integer|PsiE|0|Note, plus
            ' |FEM file name for FEM bridges; e.g. Id 12, method 1 and note "x" give "12|1|"
            ' followed by PsiE's text, then "|0|x".
            itmX.Tag = p.Id.ToString & "|" & CInt(p.MetodoCalcolo).ToString & "|" & p.PsiE.ToString & "|" & "0"

            itmX.Tag &= "|" & p.Note
            If p.FEM = True Then itmX.Tag &= "|" & p.FEM_nomeFile

            ' A favourite goes into "Preferite" only while the button is checked; otherwise every
            ' bridge goes into the category group created above.
            If p.Preferito And btnPreferito.Checked Then
                itmX.Group = ListView1.Groups("Preferite")
            Else
                itmX.Group = ListView1.Groups(p.Categoria.ToUpper)
            End If

            ' This name is what TrovaStruttura looks for when the bridge tab is active.
            itmX.Name = "ponte" & p.Id.ToString

            ' The subitems fill the Ψ column and put "-" in the thickness column.
            itmX.SubItems.Add(Format(p.PsiE, FormatU))
            itmX.SubItems.Add("-")

        Next

        ListView1.EndUpdate()
        Me.Cursor = Cursors.Arrow

    End Sub


#End Region

#Region "Materiali"

    ''' <summary>
    ''' Adds the materials of one norm under norm nodes already in the tree, creating a category
    ''' node per category; a positive id selects that material and opens its branch.
    ''' </summary>
    Private Sub MostraElementiMaterialiTutti(ByVal norma As String, Optional ByVal id As Integer = 0)

        On Error Resume Next

        Dim TVIcona As Bitmap = My.Resources.generica_TV

        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor
        AdvTree1.Cursor = Cursors.WaitCursor

        Dim bDaAggiungere As Boolean = TabControlCOSA.SelectedTab Is TabADDUTTANZE

        AdvTree1.Columns(0).Text = T("Nome materiale")
        AdvTree1.Columns(1).Text = "λu [W/mK]"
        AdvTree1.Columns(2).Text = "m"
        AdvTree1.Columns(3).Text = "ρ [kg/m³]"
        AdvTree1.Columns(4).Text = "C [kJ/kgK]"
        AdvTree1.Columns(5).Text = "μa [-]"
        AdvTree1.Columns(6).Text = "μu [-]"

        Dim idRet As Integer
        Dim nPrima As Integer

        Dim bAbilitaEspansione As Boolean = txtCercaGenerale.Text <> ""

        AdvTree1.BeginUpdate()

        Dim tipoPrecedente As Integer = -1


        ' The index-to-key mapping is the same as for bridges, but with the key type of
        ' clCollezioneOpache.
        Select Case cmbOrdina_SelectedIndex()
            Case 0 : btnFiltro.Tag = clCollezioneOpache.E_ORDINAOPACHE.Descrizione_asc
            Case 1 : btnFiltro.Tag = clCollezioneOpache.E_ORDINAOPACHE.Trasmittanza_asc
            Case 2 : btnFiltro.Tag = clCollezioneOpache.E_ORDINAOPACHE.id_asc
            Case 3 : btnFiltro.Tag = clCollezioneOpache.E_ORDINAOPACHE.data_asc
            Case 4 : btnFiltro.Tag = clCollezioneOpache.E_ORDINAOPACHE.Descrizione_desc
            Case 5 : btnFiltro.Tag = clCollezioneOpache.E_ORDINAOPACHE.Trasmittanza_desc
            Case 6 : btnFiltro.Tag = clCollezioneOpache.E_ORDINAOPACHE.id_desc
            Case 7 : btnFiltro.Tag = clCollezioneOpache.E_ORDINAOPACHE.data_desc
        End Select


        Dim nd As Node

        Dim collezioneNorme As New clCollezioneMateriali()
        ' The search text is trimmed and passed through ControlloStringaDaRegistrare before the
        ' query, together with the favourites state, the sort key and the norm.
        Call collezioneNorme.RetrieveFromDBFast(nomeDB, ControlloStringaDaRegistrare(Trim(txtCercaGenerale.Text)), btnPreferito.Checked, False, btnFiltro.Tag, norma)

        Dim itmXX As ListViewItem = Nothing
        For k As Integer = 0 To collezioneNorme.Count - 1

            ' Find searches every level; a material whose norm has no node in the tree is skipped.
            If AdvTree1.Nodes.Find(collezioneNorme(k).Norma, True).Length = 0 Then Continue For

            nd = Nothing

            ' The category node name joins category and norm, e.g. "Laterizi" under norm "UNI"
            ' gives "CATE_LOG_Laterizi_UNI", so the same category under two norms gets two nodes,
            ' and later materials of it reuse the existing one.
            If AdvTree1.Nodes.Find("CATE_LOG_" & collezioneNorme(k).Categoria & "_" & collezioneNorme(k).Norma, True).Length = 0 Then
                Dim a As New Node
                a.Text = collezioneNorme(k).Categoria.ToString
                a.Name = "CATE_LOG_" & collezioneNorme(k).Categoria & "_" & collezioneNorme(k).Norma
                a.Style = pStileCategorie
                ' Folder nodes carry -1 in Tag, while material nodes carry their Id.
                a.Tag = -1


                a.Image = My.Resources.Folder_16x16

                AdvTree1.Nodes.Find(collezioneNorme(k).Norma, True)(0).Nodes.Add(a)

                nd = a
            Else
                nd = AdvTree1.Nodes.Find("CATE_LOG_" & collezioneNorme(k).Categoria & "_" & collezioneNorme(k).Norma, True)(0)
            End If


            ' A category is opened as soon as it receives a material.
            If nd.Expanded = False Then

                nd.Expand()

            End If

            Dim MyNode As New Node
            MyNode.Text = collezioneNorme(k).Nome
            MyNode.Tag = collezioneNorme(k).Id
            ' "M" plus the Id lets the node be found again below when an id is requested.
            MyNode.Name = "M" & collezioneNorme(k).Id

            If Not TVIcona Is Nothing Then
                MyNode.Image = TVIcona
            End If

            MyNode.Cells.Add(New Cell(Format(collezioneNorme(k).Lambda, FormatU)))
            ' Materials of Tipo 0 show only λu and a "-" in the other five columns; other types
            ' show m, ρ, C, μa and μu, so every material node has six cells after its text.
            If collezioneNorme(k).Tipo = 0 Then
                MyNode.Cells.Add(New Cell("-"))
                MyNode.Cells.Add(New Cell("-"))
                MyNode.Cells.Add(New Cell("-"))
                MyNode.Cells.Add(New Cell("-"))
                MyNode.Cells.Add(New Cell("-"))
            Else
                MyNode.Cells.Add(New Cell(collezioneNorme(k).M))
                MyNode.Cells.Add(New Cell(Format(collezioneNorme(k).Ro, FormatRo)))
                MyNode.Cells.Add(New Cell(Format(collezioneNorme(k).Capacita, FormatCapacita)))
                MyNode.Cells.Add(New Cell(Format(collezioneNorme(k).MuA, "N1")))
                MyNode.Cells.Add(New Cell(Format(collezioneNorme(k).MuU, "N1")))
            End If

            ' Style 1 is applied to the value cells only; cell 0 holds the material name.
            For i As Integer = 1 To MyNode.Cells.Count - 1
                MyNode.Cells(i).StyleNormal = AdvTree1.Styles(1)
            Next

            If id > 0 Then
                If id = collezioneNorme(k).Id Then
                    AdvTree1.SelectedNode = MyNode
                End If
            End If

            ' Image 6 marks favourites and image 1 all other materials.
            If collezioneNorme(k).Preferito Then
                MyNode.ImageIndex = 6
            Else
                MyNode.ImageIndex = 1
            End If

            nd.Nodes.Add(MyNode)

            If collezioneNorme(k).Id > nPrima Or nPrima = 0 Then
                nPrima = collezioneNorme(k).Id
                If Not itmXX Is Nothing Then
                    idRet = itmXX.Index
                End If
            End If
            itmXX = Nothing

            tipoPrecedente = collezioneNorme(k).Tipo

        Next

        ' With search text the whole tree is opened and the first child of the first top node is
        ' selected.
        If bAbilitaEspansione Then

            AdvTree1.ExpandAll()

            If AdvTree1.Nodes(0).Nodes.Count > 0 Then
                AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(0)
            End If

        End If


        If id > 0 Then
            ' The requested material's grandparent is its norm and its parent its category; both
            ' are opened before selecting it so the node can be scrolled into view.
            AdvTree1.Nodes.Find("M" & id.ToString, True)(0).Parent.Parent.Expand()
            AdvTree1.Nodes.Find("M" & id.ToString, True)(0).Parent.Expand()
            AdvTree1.SelectedNode = AdvTree1.Nodes.Find("M" & id.ToString, True)(0)
            AdvTree1.SelectedNode.EnsureVisible()
        End If

        If Not AdvTree1.SelectedNode Is Nothing Then
            AdvTree1.SelectedNode.EnsureVisible()
        End If
        AdvTree1.HideSelection = False

        AdvTree1.Columns(1).Width.Absolute = 75
        AdvTree1.Columns(2).Width.Absolute = 75
        AdvTree1.Columns(3).Width.Absolute = 75
        AdvTree1.Columns(4).Width.Absolute = 75
        AdvTree1.Columns(5).Width.Absolute = 75
        AdvTree1.Columns(6).Width.Absolute = 75

        ' The name column takes the rest of the width: six 75-pixel columns use 450 pixels and six
        ' gaps of 6 use 36, so an 800-pixel tree with a 17-pixel scroll bar leaves 800 - 17 - 450
        ' - 36 = 297.
        AdvTree1.Columns(0).Width.Absolute = AdvTree1.Width - SystemInformation.VerticalScrollBarWidth - (75 * 6) - (6 * (AdvTree1.Columns.Count - 1))

        If txtCercaGenerale.Text <> "" Then AdvTree1.ExpandAll()

        AdvTree1.Font = Strumenti.Programma.fontNuovo

        AdvTree1.EndUpdate()

        Me.Cursor = Cursors.Arrow
        AdvTree1.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Clears the tree and adds one folder node per norm returned by GetNorme; each node's name
    ''' equals its text, which is how MostraElementiMaterialiTutti finds it.
    ''' </summary>
    Private Sub MostraElementiMateriali()

        On Error Resume Next

        On Error Resume Next

        ' True when the selected tab is TabADDUTTANZE; it is passed to GetNorme and changes which
        ' norms come back.
        Dim bDaAggiungere As Boolean = TabControlCOSA.SelectedTab Is TabADDUTTANZE

        Me.Cursor = Cursors.WaitCursor
        AdvTree1.Cursor = Cursors.WaitCursor

        AdvTree1.Columns(0).Text = T("Nome materiale")
        AdvTree1.Columns(1).Text = "λu"
        AdvTree1.Columns(2).Text = "m"
        AdvTree1.Columns(3).Text = "ρ [kg/m³]"
        AdvTree1.Columns(4).Text = "C [kJ/kgK]"
        AdvTree1.Columns(5).Text = "μa [-]"
        AdvTree1.Columns(6).Text = "μu [-]"


        Dim bAbilitaEspansione As Boolean = txtCercaGenerale.Text <> ""

        AdvTree1.BeginUpdate()

        AdvTree1.ClearAndDisposeAllNodes()

        Dim nd As Node

        Dim collezioneNorme As List(Of String) = clCollezioneMateriali.GetNorme(nomeDB, bDaAggiungere, ControlloStringaDaRegistrare(Trim(txtCercaGenerale.Text)), btnPreferito.Checked)

        Dim itmXX As ListViewItem = Nothing
        For k As Integer = 0 To collezioneNorme.Count - 1
            nd = New Node()
            nd.Text = collezioneNorme(k)
            nd.Name = nd.Text
            nd.Style = pStileCategorie
            nd.Tag = -1
            nd.Image = My.Resources.Folder_16x16
            AdvTree1.Nodes.Add(nd)
            ' Without search text each norm gets a "-" child so it shows an expand mark before its
            ' materials are loaded; with search text no placeholder is added.
            If txtCercaGenerale.Text = "" Then
                nd.Nodes.Add(New Node("-"))
            End If
        Next

        If bAbilitaEspansione Then
            AdvTree1.ExpandAll()
            If AdvTree1.Nodes(0).Nodes.Count > 0 Then
                AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(0)
            End If
        End If

        If Not AdvTree1.SelectedNode Is Nothing Then
            AdvTree1.SelectedNode.EnsureVisible()
        End If
        AdvTree1.HideSelection = False

        AdvTree1.Columns(1).Width.Absolute = 60
        AdvTree1.Columns(2).Width.Absolute = 60
        AdvTree1.Columns(3).Width.Absolute = 60
        AdvTree1.Columns(4).Width.Absolute = 60
        AdvTree1.Columns(5).Width.Absolute = 60
        AdvTree1.Columns(6).Width.Absolute = 60

        ' Same width rule with 60-pixel columns: 800 - 17 - 360 - 36 = 387 pixels for the name
        ' column.
        AdvTree1.Columns(0).Width.Absolute = AdvTree1.Width - SystemInformation.VerticalScrollBarWidth - (60 * 6) - (6 * (AdvTree1.Columns.Count - 1))
        AdvTree1.Font = Strumenti.Programma.fontNuovo

        AdvTree1.EndUpdate()
        Me.Cursor = Cursors.Arrow
        AdvTree1.Cursor = Cursors.Arrow

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Selects the list row named with the active tab's prefix followed by the id, e.g. the bridge
    ''' tab and id 12 give "ponte12"; a tab not listed leaves the prefix empty, so the name must be
    ''' the id alone.
    ''' </summary>
    Private Sub TrovaStruttura(ByVal id As Integer)


        On Error Resume Next


        Dim nomeId As String = ""

        Select Case TabControlCOSA.SelectedTab.Name

            Case TabPARETI.Name, TabCOPERTURE.Name, TabPAVIMENTI.Name, TabPORTE.Name, TabCASSONETTI.Name, TabVETRI.Name, TabSoffitti.Name
                nomeId = "opache"
            Case TabFINESTRE.Name
                nomeId = "finestre"
            Case TabPONTI.Name
                nomeId = "ponte"
            Case TabPRECALCOLATE.Name
                nomeId = "precalcolate"
            Case TabCOMBUSTIBILI.Name
                nomeId = "combustibile"
        End Select

        ' The selection is cleared first so only the match stays selected; the loop stops at the
        ' first match.
        ListView1.SelectedItems.Clear()
        For i As Integer = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).Name = nomeId & id Then
                ListView1.Items(i).Selected = True
                ListView1.Items(i).EnsureVisible()
                Exit For
            End If
        Next


    End Sub

#Region "ComboDelBottone"

    Private Sub Nuovo_Ponte_Valore()
        ' False selects entry by value; the Abaco procedures below pass True.
        Nuova(False)
    End Sub
    Private Sub Nuovo_Ponte_Abaco()
        Nuova(True)
    End Sub

    'Nuova procedura SUISSE Potrebbe in futuro non essere più presente, alcune caratteristiche di dettaglio e di comodità
    Private Sub Nuovo_Ponte_Abaco2()
        ' Suisse is True only while Nuova runs, so code reading it during that call sees the Swiss
        ' variant and later calls see False.
        Suisse = True
        Nuova(True)
        Suisse = False
    End Sub

    Private Sub Nuovo_Ponte_FEM()
        ' FEM is raised only around the Nuova call in the same way, and that call also takes the
        ' True path.
        FEM = True
        Nuova(True)
        FEM = False
    End Sub

#End Region

End Class
