' Builds and updates the rows of the structure-selection trees. AddNodo_Relazione and
' AddNodo_ArchivioGenerale create one node per structure, named table prefix + id + "R" or "A",
' with a fixed order of cells. AggiornaUso later rebuilds the same "R" names from the project's
' structure list to find each node, and refreshes its usage icon through SetCellUso from zone
' dispersions read from the database. CellSostituzione fills the replacement column from the bonus
' scenario, and the sort routines reorder the children under every root by the combo's choice.
' Each routine runs under On Error Resume Next, so a failing step is skipped and the rest still
' runs.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Ordinamento
Imports TERMOLOG.Archivi.Certificazione
Imports System.Data.SqlServerCe

Partial Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl


    ' formati per U e C

    ' identificatore dei nodi delle strutture


#Region "GESTIONE ALBERO STRUTTURE RELAZIONE"

    ''' <summary>
    ''' Aggiunge un nodo relativo ad una struttura dello Stato Attuale 
    ''' </summary>
    Private Function AddNodo_Relazione(ByVal tabella As String,
                                       ByVal id As Integer,
                                       ByVal testo As String,
                                       ByVal tipo As String,
                                       ByVal disperdo As String,
                                       ByVal spessore As Double,
                                       ByVal area As Double,
                                       ByVal U As Double,
                                       ByVal C As Double,
                                       ByVal Note As String,
                                       ByVal codice As String,
                                       ByVal usata As Boolean) As DevComponents.AdvTree.Node

        ' A failing step is skipped rather than thrown, so the caller can still get back a partly
        ' filled node.
        On Error Resume Next

        ' The match is case-insensitive: "Vetro" or any type containing "elemento trasparente"
        ' counts as glass or transparent, and such rows get neither the usage icon nor the option
        ' checkboxes.
        Dim procedi As Boolean = tipo.ToLower = "vetro" OrElse tipo.ToLower.Contains("Elemento trasparente".ToLower)

        ' The name is table + id + "R", for example "T" with id 12 gives "T12R". AggiornaUso and
        ' CellSostituzione rebuild this exact pattern, so changing it breaks their lookups.
        Dim node As New DevComponents.AdvTree.Node() With {
            .Style = pStyleNorm,
            .Text = testo,
            .Name = String.Format("{0}{1}{2}", tabella, id.ToString, "R"),
            .Tooltip = .Text,
            .Tag = "Struttura"}

        ' The node's own text is cell 0, so the cells added here take indexes 1 onward. Later code
        ' uses fixed indexes: 9 for usage, 10 to 13 for checkboxes, then the note.
        node.Cells.Add(New DevComponents.AdvTree.Cell(codice))
        ' The type is always passed as E_PARETE, so only replacements that are neither windows nor
        ' ground structures can show here.
        node.Cells.Add(CellSostituzione(id, Sostituzione.E_TIPO_STRUTTURAS.E_PARETE))
        node.Cells.Add(New DevComponents.AdvTree.Cell(tipo))
        node.Cells.Add(New DevComponents.AdvTree.Cell(disperdo))
        ' The thickness is divided by ten and shown with one decimal: 300 becomes "30.0".
        node.Cells.Add(New DevComponents.AdvTree.Cell((spessore / 10).ToString("N1")))
        ' The three-part format shows negatives without a sign and zero as a dash: 12.5 gives
        ' "12.50", -3 gives "3.00" and 0 gives "-".
        node.Cells.Add(New DevComponents.AdvTree.Cell(area.ToString("#,##0.00;#,##0.00;-")))
        node.Cells.Add(New DevComponents.AdvTree.Cell(U.ToString(pFu)))

        ' NaN marks a missing C value and is shown as "-" rather than formatted.
        If Double.IsNaN(C) Then : node.Cells.Add(New DevComponents.AdvTree.Cell("-"))
        Else : node.Cells.Add(New DevComponents.AdvTree.Cell(Format(C, pFc)))
        End If

        ' This placeholder is cell 9, where SetCellUso hosts its picture box.
        node.Cells.Add(New DevComponents.AdvTree.Cell(" "))

        ' SetCellUso needs cell 9 to exist already, so it must run after the placeholder above.
        If Not procedi Then SetCellUso(node, usata)


        ' These four blank cells, 10 to 13, must exist before the checkboxes are hosted in them
        ' below.
        node.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        node.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        node.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        node.Cells.Add(New DevComponents.AdvTree.Cell(" "))

        ' The checkboxes appear in full projects, and in certification-only projects only when
        ' SuperBonus is set.
        If (Not ClGlobal.prog.SoloCERTIFICAZIONE) OrElse ClGlobal.prog.SuperBonus Then

            If Not procedi Then

                ' One variable serves all four boxes. Each instance is hosted in its cell before
                ' the variable is overwritten, and all four carry the same name "A" + id.
                Dim chk As DevComponents.DotNetBar.Controls.CheckBoxX
                ' The CambiaU box is left out of certification-only projects, so cell 10 stays
                ' blank there while cells 11 to 13 still get boxes.
                If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                    chk = New DevComponents.DotNetBar.Controls.CheckBoxX
                    chk.Height = 17
                    chk.Name = "A" & id.ToString
                    node.Cells(10).HostedControl = chk
                    AddHandler chk.CheckedChanged, AddressOf CambiaU
                    chk.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Right
                End If
                chk = New DevComponents.DotNetBar.Controls.CheckBoxX
                chk.Height = 17
                chk.Name = "A" & id.ToString
                node.Cells(11).HostedControl = chk
                AddHandler chk.CheckedChanged, AddressOf CambiaSfasa
                chk.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Right

                chk = New DevComponents.DotNetBar.Controls.CheckBoxX
                chk.Height = 17
                chk.Name = "A" & id.ToString
                node.Cells(12).HostedControl = chk
                AddHandler chk.CheckedChanged, AddressOf CambiaGlaser
                chk.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Right

                chk = New DevComponents.DotNetBar.Controls.CheckBoxX
                chk.Height = 17
                chk.Name = "A" & id.ToString
                chk.CheckBoxPosition = DevComponents.DotNetBar.eCheckBoxPosition.Right
                node.Cells(13).HostedControl = chk
                AddHandler chk.CheckedChanged, AddressOf CambiaHt

            End If
        End If

        'aggiuta delle note
        node.Cells.Add(New DevComponents.AdvTree.Cell(Note))
        node.Cells(ImageIndexCASSONETTO).Tooltip = Note


        node.Cells(3).Tooltip = My.Resources.struttura_dotata_di_stratigraf

        ' Cells 5 to 8 (thickness, area, U and C) share the tree's first style.
        node.Cells(5).StyleNormal = Me.AdvTree1.Styles.Item(0)
        node.Cells(6).StyleNormal = Me.AdvTree1.Styles.Item(0)
        node.Cells(7).StyleNormal = Me.AdvTree1.Styles.Item(0)
        node.Cells(8).StyleNormal = Me.AdvTree1.Styles.Item(0)

        ' The usage cell uses the tree's third style.
        node.Cells(9).StyleNormal = Me.AdvTree1.Styles.Item(2)

        ' Whether checkboxes show follows the current state of the relation toggle button.
        node.CheckBoxVisible = Me.btnCheck_Relazione.Checked

        Return node


    End Function

    Private Function AddNodo_ArchivioGenerale(ByVal tabella As String,
                                              ByVal id As Integer,
                                              ByVal testo As String,
                                              ByVal spessore As Double,
                                              ByVal U As Double,
                                              ByVal Note As String,
                                              ByVal Preferito As Boolean) As DevComponents.AdvTree.Node

        On Error Resume Next

        ' The "A" suffix keeps archive nodes apart from relation nodes with the same table and id,
        ' so the "R" lookups never match them.
        Dim node As New DevComponents.AdvTree.Node() With {
            .Style = pStyleNorm,
            .Text = testo,
            .Name = String.Format("{0}{1}{2}", tabella, id.ToString, "A"),
            .Tag = "Struttura"}


        ' Here the thickness is cell 1 and U is cell 2, so the indexes differ from the relation
        ' rows.
        node.Cells.Add(New DevComponents.AdvTree.Cell((spessore / 10).ToString("N1")))
        node.Cells.Add(New DevComponents.AdvTree.Cell(U.ToString(pFu)))
        ' The note appears as the tooltip of the U cell, the last cell added, rather than in a
        ' cell of its own.
        node.Cells(node.Cells.Count - 1).Tooltip = Note
        node.Cells(1).Tooltip = My.Resources.struttura_dotata_di_stratigraf

        node.Cells(1).StyleNormal = Me.AdvTree1.Styles.Item(0)
        node.Cells(2).StyleNormal = Me.AdvTree1.Styles.Item(0)

        node.CheckBoxVisible = Me.btnCheck_Archivio.Checked

        ' Favourites show a star image; other nodes keep no image.
        If Preferito Then node.Image = My.Resources.preferiti2_16


        Return node

    End Function


    ''' <summary>
    ''' Imposta l'indicatore di utilizzo di una struttura 
    ''' </summary>
    ''' <param name="nodo"></param>
    ''' <param name="usata"></param>
    ''' <remarks></remarks>
    Private Sub SetCellUso(ByRef nodo As DevComponents.AdvTree.Node, ByVal usata As Boolean)

        On Error Resume Next

        ' Both guards let AggiornaUso call this for any found node without checking it first.
        If nodo Is Nothing Then Exit Sub

        If nodo.Cells.Count < 9 Then Exit Sub

        Dim pb As System.Windows.Forms.PictureBox
        ' The picture box is created on the first call only and reused after that, so repeated
        ' updates just swap the image and tooltip.
        If nodo.Cells(9).HostedControl Is Nothing Then
            pb = New PictureBox
            pb.Size = New System.Drawing.Size(20, 20)
            pb.SizeMode = PictureBoxSizeMode.CenterImage

            nodo.Cells(9).HostedControl = pb
        Else
            pb = nodo.Cells(9).HostedControl
        End If

        ' Used structures get the image at ImageIndexPallinoVerde; unused ones get the image at
        ' index 16, each with its own tooltip.
        If usata Then
            pb.Image = ImageList2.Images.Item(ImageIndexPallinoVerde)
            Me.SuperToolTip1.SetToolTip(pb, Strumenti.Tooltip.Tooltip_CreaInfo("USO", "La struttura è utilizzata", Nothing))
        Else
            pb.Image = ImageList2.Images.Item(16)
            Me.SuperToolTip1.SetToolTip(pb, Strumenti.Tooltip.Tooltip_CreaInfo("USO", "La struttura non è utilizzata nel modello dello stato di fatto dell'involucro", Nothing))
        End If

    End Sub

    Public Sub AggiornaUso()
        On Error Resume Next

        Dim ident As String = ""
        Dim nodo As DevComponents.AdvTree.Node
        Dim str As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim usata As Boolean

        ' All database reads happen before the connection is closed and before the tree is
        ' touched.
        Dim cn As SqlCeConnection = ClGlobal.ApriConnessioneDB(False)
        Dim czr As New Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
        ' The zones are loaded with no filter, so the dispersions cover every heated zone of the
        ' building.
        czr.RetrieveFromDB(cn, Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, True, False)
        Dim disp As Edificio.clCollezioneDispersioni_11300 = czr.GetDispersioni("")


        ' Dispersions of neighbouring unheated zones are loaded only when at least one such zone
        ' is referenced.
        Dim idZR As List(Of Integer) = czr.GetDispersioni("").GetZNRconfinanti()
        Dim dispZNR As New Edificio.clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)
        If idZR.Count > 0 Then
            dispZNR.RetrieveFromDB_DispersioniDiZonaNON(cn, idZR.ToArray())
        End If



        clHelperDBSqlCE.ChiudiDB(cn)
        Me.AdvTree1.BeginUpdate()


        ' The structure array is read from 1 to gb_numStrutture, so it is indexed from 1.
        Dim ns As Integer = ClGlobal.prog.IstanzaProprieta.gb_numStrutture

        For i As Integer = 1 To ns

            str = ClGlobal.prog.IstanzaProprieta.gb_Strutture(i)

            usata = False
            ' Each branch picks the table prefix that AddNodo_Relazione used for that structure
            ' kind.
            Select Case str.Tipo
                Case E_TIPO_STRUTTURA.Finestra
                    ident = String.Format("{0}", tbFINESTRA)
                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    ident = String.Format("{0}", tbOPACA)
                    ' Opaque structures of the transparent-element kind are skipped, so their
                    ' nodes never get a usage update.
                    If str.TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then
                        Continue For
                    End If
                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    ident = String.Format("{0}", tbOPACA)
                Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    ident = String.Format("{0}", tbPRECALCOLATA)
                Case E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    ident = String.Format("{0}", tbSTRUVSTERRENO)
                Case E_TIPO_STRUTTURA.FINESTRA
                    ident = String.Format("{0}", tbPONTE)
            End Select

            ' This rebuilds the name AddNodo_Relazione gave the node, for example prefix + 5 +
            ' "R".
            ident &= str.id.ToString
            ident &= "R"

            ' Structures that have no node in the tree are skipped.
            nodo = Me.AdvTree1.FindNodeByName(ident)
            If nodo Is Nothing Then Continue For

            ' Usage is judged against both the heated-zone and the unheated-zone dispersions
            ' gathered above.
            usata = StrutturaUsataRelazione(CInt(str.id), str.Tipo, disp, dispZNR)

            SetCellUso(nodo, usata)

        Next

        Me.AdvTree1.EndUpdate()
        Me.AdvTree1.Refresh()

    End Sub

    Private Function CellSostituzione(ByVal id As Integer,
                                      ByVal tipoStruttura As Sostituzione.E_TIPO_STRUTTURAS) As DevComponents.AdvTree.Cell

        On Error Resume Next

        ' The default cell has empty text, Tag False and a "no intervention" tooltip. It is
        ' returned unchanged whenever no replacement applies.
        Dim cell As New DevComponents.AdvTree.Cell(String.Empty)
        cell.Tooltip = "Nessun intervento sulla struttura"
        cell.Tag = False

        ' Replacements are looked up only in fiscal-bonus projects whose scenario contains a
        ' structure replacement.
        If Not ClGlobal.prog.SoloBonusFiscali Then Return cell

        If ScenarioBonusFiscali Is Nothing OrElse Not ScenarioBonusFiscali.HaSostituzioneDiStruttura() Then Return cell

        Dim desc As New List(Of String)
        Dim nodi As New List(Of String)
        For Each sos As Sostituzione In ScenarioBonusFiscali.Sostituzioni

            ' Only structure replacements and requalifications are considered.
            If Not ((sos.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA) OrElse (sos.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE)) Then Continue For

            ' The match keeps to one family: windows with windows, ground structures with ground
            ' structures, and anything else only with replacements that are neither.
            Select Case tipoStruttura
                Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                    If sos.TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then Continue For
                Case Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                    If sos.TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO Then Continue For
                Case Else
                    If (sos.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA) OrElse
                        (sos.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO) Then Continue For
            End Select

            ' A replacement applies when this structure is the one put in place (IdDopo). Its
            ' earlier description is collected for display.
            If sos.IdDopo = id Then

                desc.Add(sos.DescPrima)

                Select Case sos.TipoStruttura
                    Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                        nodi.Add(tbFINESTRA & sos.IdPrima & "R")


                    Case Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                        nodi.Add(tbSTRUVSTERRENO & sos.IdPrima & "R")

                    Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                        nodi.Add(tbPONTE & sos.IdPrima & "R")

                    Case Else
                        ' The sign of IdPrima picks the table: a positive id maps to the opaque
                        ' table, and otherwise its absolute value goes with the precalculated one,
                        ' so -7 gives the precalculated prefix + "7R".
                        If sos.IdPrima > 0 Then
                            nodi.Add(tbOPACA & sos.IdPrima & "R")
                        Else
                            nodi.Add(tbPRECALCOLATA & Math.Abs(sos.IdPrima) & "R")
                        End If

                End Select

            End If

        Next


        ' With no matches the default cell is kept. Otherwise the descriptions are joined, for
        ' example "A, B", the tooltip becomes "Sostituisce A, B", and Tag is set to True.
        If desc.Count = 0 Then Return cell

        cell.Text = String.Join(", ", desc)
        cell.Tooltip = String.Concat("Sostituisce ", String.Join(", ", desc))
        cell.Tag = True

        Return cell

    End Function

    Private Function Tipo(ByVal cstrat As String, tipologia As String, disposizione As String) As String

        On Error Resume Next

        ' The three parts are joined with single spaces. The replacements then run in order and
        ' are case-sensitive: "X Parete Verticale" becomes "X Parete" and "X Pavimento
        ' Orizzontale" becomes "X Pavimento".
        Dim s As String = String.Format("{0} {1} {2}", cstrat, tipologia, disposizione)

        s = s.Replace("Parete Orizzontale", "Soffitto/Copertura")
        s = s.Replace("Parete Inclinata", "Soffitto/Copertura")
        s = s.Replace("Pavimento Orizzontale", "Pavimento")
        s = s.Replace("Porta Verticale", "Porta")
        s = s.Replace("Cassonetto Verticale", "Cassonetto")
        s = s.Replace("Parete Verticale", "Parete")

        Return s

    End Function

    Private Sub SortaStrutture_Relazione()

        On Error Resume Next

        Dim ord_ As Ordinamento.E_TIPO_ORDINAMENTO

        ' Each combo index maps to one sort key. Any other index, such as -1 when nothing is
        ' selected, leaves the tree unsorted.
        Select Case Me.cmbOrdinamento.SelectedIndex
            Case 0 : ord_ = E_TIPO_ORDINAMENTO.Nome_ASC
            Case 1 : ord_ = E_TIPO_ORDINAMENTO.Nome_DESC
            Case 2 : ord_ = E_TIPO_ORDINAMENTO.STR_Area_DESC
            Case 3 : ord_ = E_TIPO_ORDINAMENTO.STR_U_DESC
            Case 4 : ord_ = E_TIPO_ORDINAMENTO.STR_C_DESC
            Case 5 : ord_ = E_TIPO_ORDINAMENTO.STR_U_ASC
            Case 6 : ord_ = E_TIPO_ORDINAMENTO.STR_C_ASC
            Case 7 : ord_ = E_TIPO_ORDINAMENTO.STR_Area_ASC
            Case 8 : ord_ = E_TIPO_ORDINAMENTO.STR_Uso_ASC
            Case 9 : ord_ = E_TIPO_ORDINAMENTO.STR_Uso_DESC
            Case 10 : ord_ = E_TIPO_ORDINAMENTO.STR_Spess_ASC
            Case 11 : ord_ = E_TIPO_ORDINAMENTO.STR_Spess_DESC
            Case Else : Exit Sub
        End Select

        Me.AdvTree1.BeginUpdate()

        ' Only the children under each root are sorted; the order of the roots themselves stays as
        ' it is.
        For Each nodo As DevComponents.AdvTree.Node In Me.AdvTree1.Nodes
            SortaAlbero_Ricorsivo(nodo, ord_)
        Next

        Me.AdvTree1.EndUpdate()

    End Sub

    Private Sub SortaAlbero_Ricorsivo(ByRef n As DevComponents.AdvTree.Node, ByVal ord As Ordinamento.E_TIPO_ORDINAMENTO)

        On Error Resume Next

        ' Leaf nodes end the recursion.
        If n.Nodes.Count = 0 Then Exit Sub

        ' Subtrees are sorted depth-first before their parent's own child list is sorted.
        For Each child As DevComponents.AdvTree.Node In n.Nodes
            SortaAlbero_Ricorsivo(child, ord)
        Next

        ' The comparer comes from the control's default indexed property for the chosen order.
        n.Nodes.Sort(Me(ord))

    End Sub

    Public Sub MostraStrutture_Relazione()
        On Error Resume Next
        ' This shorthand always targets AdvTree1 and passes False to the overload.
        MostraStrutture_Relazione(Me.AdvTree1, False)
    End Sub

#End Region


End Class
