' Manages the rows of the estimate grid grigliaComputi. Price-list items arrive by drag from an
' AdvTree or by double-click in ctrVociListino1, are appended through aggiungiRigaComputo, and a
' ctrQTO quantity editor is then hosted in an extra full-width row. When the editor raises
' okCliccato, okQTO removes that editor row and the trailing total row, writes quantity, type and
' formula into columns 7 and 6, then recomputes and re-appends the total. Editor rows are
' recognised by a control in column 1, item rows by the progressive number in column 2's Tag, and
' totals by èRigaTotale. Because editor and total rows live inside the grid, most routines remove
' them before appending or before addressing a row by RowCount.
Imports BRALEREX.Computi.Computi
Imports System.Globalization
Imports System.IO
Imports DevComponents.AdvTree
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Computi
Partial Public Class ctrCompilaComputo
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl


    ''' <summary>
    ''' Builds the next free group key by scanning the keys of the first grouping dictionary for the
    ''' GRUPPOUNITA prefix and taking the highest numeric suffix plus one. For example, keys
    ''' GRUPPOUNITA1 and GRUPPOUNITA3 give GRUPPOUNITA4, and with no such keys the result is
    ''' GRUPPOUNITA1.
    ''' </summary>
    Private Function dammiNomeGruppoUISuccessivo() As String
        Dim gruppoMassimo As Integer = 0
        If Not IsNothing(plistaRagg) AndAlso Not IsNothing(plistaRagg(0)) Then
            For Each kvp As KeyValuePair(Of String, String) In plistaRagg(0)
                If kvp.Key.StartsWith("GRUPPOUNITA") Then
                    Dim tmpNum As Integer
                    ' Val reads the leading digits of the suffix and yields 0 when there are none,
                    ' so a malformed key never raises the maximum.
                    tmpNum = Val(kvp.Key.Replace("GRUPPOUNITA", ""))
                    If tmpNum > gruppoMassimo Then gruppoMassimo = tmpNum
                End If
            Next
        End If
        Return "GRUPPOUNITA" & (gruppoMassimo + 1).ToString
    End Function

    ''' <summary>
    ''' Refreshes the quantity shown in column 7 from the saved quantity file of this estimate, for
    ''' rows whose quantity type comes from a QTO calculation. Rows typed Utente or 0 keep the value
    ''' the user entered.
    ''' </summary>
    Private Sub aggiornaQTO()
        Dim folderQTO As String = System.IO.Path.Combine(pFolderTemp, "qto", "qto_" & pGuidComputo & ".xml")
        ' If the file is missing, the grid is left unchanged.
        If System.IO.File.Exists(folderQTO) Then
            Dim clQTOs1 As New clQTOs
            clQTOs1.Carica(folderQTO)
            Dim rows As Integer = grigliaComputi.RowCount
            For i As Integer = 1 To rows Step 1
                Dim tipo As clQTO.E_QTO = grigliaComputi(i, 7).Tag
                If tipo <> clQTO.E_QTO.Utente And tipo <> 0 Then
                    For Each qto As clQTO In clQTOs1
                        ' The first entry in the file with a matching type wins; later entries of
                        ' the same type are ignored.
                        If qto.Tipo = tipo Then
                            ' Formatted with the itIT culture using a thousands separator and two
                            ' decimals, matching the format that aggiungiRigaComputo and
                            ' modificaQuantità write.
                            grigliaComputi(i, 7).Text = qto.Quantita.ToString("#,0.00", itIT)
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Snapshots each item row's QTO type (column 7 Tag) into dictQTO, keyed by progressive,
    ''' price-list code and product code in upper case. ripristinaTAGQTO reads this dictionary back,
    ''' so this must run first, for example before the grid is rebuilt.
    ''' </summary>
    Private Sub salvaTAGQTO()
        dictQTO = New Generic.Dictionary(Of String, clQTO.E_QTO)
        Dim rows As Integer = grigliaComputi.RowCount
        For i As Integer = 1 To rows Step 1
            ' Editor rows and total rows carry no item data, so they are skipped.
            If Not IsNothing(grigliaComputi(i, 1).Control) OrElse èRigaTotale(i) Then Continue For
            Dim key As String
            key = grigliaComputi(i, 2).Tag & "|" & grigliaComputi(i, 2).Text & "|" & grigliaComputi(i, 3).Text
            ' With duplicate keys, the first row's type is kept.
            If Not dictQTO.ContainsKey(key.ToUpper) Then dictQTO.Add(key.ToUpper, grigliaComputi(i, 7).Tag)
        Next
    End Sub

    ''' <summary>
    ''' Restores the QTO types saved by salvaTAGQTO onto rows whose key matches; rows with no saved
    ''' key keep their current Tag.
    ''' </summary>
    Private Sub ripristinaTAGQTO()
        Dim rows As Integer = grigliaComputi.RowCount
        For i As Integer = 1 To rows Step 1
            If Not IsNothing(grigliaComputi(i, 1).Control) OrElse èRigaTotale(i) Then Continue For
            Dim key As String
            key = grigliaComputi(i, 2).Tag & "|" & grigliaComputi(i, 2).Text & "|" & grigliaComputi(i, 3).Text
            If dictQTO.ContainsKey(key.ToUpper) Then grigliaComputi(i, 7).Tag = dictQTO(key.ToUpper)
        Next
    End Sub

    ''' <summary>
    ''' Shows the full description of the selected price-list item, or clears the label when nothing
    ''' is selected; any error is swallowed by On Error Resume Next.
    ''' </summary>
    Private Sub mostraDescrizioneInLabel() Handles ctrVociListino1.VoceSelected
        On Error Resume Next
        If Not IsNothing(ctrVociListino1.VoceSelezionata) Then
            LabelDescrizione.Text = ctrVociListino1.VoceSelezionata.DescrizioneCompleta
        Else
            LabelDescrizione.Text = ""
        End If
    End Sub

    Private Sub grigliaComputi_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grigliaComputi.DragEnter
        ' Accepting every effect on enter and over lets the DragDrop handler below fire for items
        ' dragged from the tree.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub grigliaComputi_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grigliaComputi.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    ''' <summary>
    ''' Adds the dragged tree node's product as a new row with zero quantity, then opens a quantity
    ''' editor below it for the user to fill in.
    ''' </summary>
    Private Sub grigliaComputi_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grigliaComputi.DragDrop
        On Error Resume Next

        Dim nodoTrascinato As Node

        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then

            nodoTrascinato = e.Data.GetData("DevComponents.AdvTree.Node")
            ' The node's Tag must hold a product; if it does not, the error is swallowed and the
            ' handler stops doing useful work.
            prodottoDroppato = nodoTrascinato.Tag


            ' A product needs a non-blank unit and price and must not already be in the grid for
            ' the same code and price list, otherwise the drop is ignored.
            If Not IsNothing(prodottoDroppato) AndAlso
                Not IsNothing(prodottoDroppato.UnitàMisura) AndAlso Not IsNothing(prodottoDroppato.Prezzo) AndAlso
                prodottoDroppato.UnitàMisura.Trim <> "" AndAlso prodottoDroppato.Prezzo.Trim <> "" AndAlso
                Not Me.voceGiàPresente(prodottoDroppato.Codice, listinoSelezionato.Codice) Then

                ' The total row is removed first so the new item is appended after the last real
                ' item rather than after the total.
                rimuoviRigaTotale()

                ' VAT is forced to 10 on the product before the row is written, so column 8 always
                ' shows 10 for dropped items.
                prodottoDroppato.IVA = 10

                Dim miteString As String = ""
                ' Only the first element of each mite array is used. The values are joined with
                ' "&"; Str puts a leading space before a non-negative price, so a unit price of
                ' 12.5 is written as " 12.5".
                If miteAttivo AndAlso miteLimitAmountID.Count > 0 AndAlso miteLimitAmountID(0) <> "" Then
                    miteString = miteLimitAmountID(0) & "&" & Str(miteUnitPrice(0)) & "&" & miteUM(0) & "&" & miteDesc(0) & "&" & miteQtà(0)
                End If

                'e il prodotto non è null
                Me.aggiungiRigaComputo(prodottoDroppato, 0, listinoSelezionato.Codice, dammiProgressivoSuccessivo(), False, clQTO.E_QTO.Nessuno, "", , , , , , , , miteString)

                ctrQTO1 = New ctrQTO
                ' Row 0 tells the editor it belongs to a new row, so okQTO later writes its result
                ' into the last grid row instead of a specific one.
                ctrQTO1.New_load(Me.pGuidComputo, Me.pFolderTemp, 0)
                ctrQTO1.selezionaPerUM(prodottoDroppato.UnitàMisura)
                ctrQTO1.Dock = DockStyle.Fill
                rimuoviRigaControllo()
                ' The current cell is moved to the new item row before the editor row is appended
                ' below it.
                Me.grigliaComputi.CurrentCell.MoveTo(GridRangeInfo.Cell(Me.grigliaComputi.RowCount, 1))
                aggiungiRigaControllo(ctrQTO1)
                abilitaDisabilitaBottoneSalva()

                ' Removing before adding keeps a single okQTO subscription, even if this path runs
                ' again on the same editor instance.
                RemoveHandler ctrQTO1.okCliccato, AddressOf okQTO
                AddHandler ctrQTO1.okCliccato, AddressOf okQTO
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the quantity editor under the double-clicked row, preloaded with that row's quantity,
    ''' type and, for Utente rows, the stored formula.
    ''' </summary>
    Private Sub grigliaComputi_CellDoubleClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles grigliaComputi.CellDoubleClick
        On Error Resume Next

        Dim totale As Double
        Dim tipo As clQTO.E_QTO

        rimuoviRigaControllo()

        Dim grid As Syncfusion.Windows.Forms.Grid.GridControl

        grid = sender

        ' The target row is the top of the first selection range, and row 0 (the header) is
        ' excluded below.
        Dim riga As Integer = grid.Selections.Ranges(0).Top

        'prendo il valore della cella
        If riga > 0 AndAlso Not CBool(grigliaComputi(riga, 1).Tag) Then

            'se la quantità non consente di inizializzare il QTO, per ADESSO non lo apro
            If Not IsNothing(grigliaComputi(riga, 7).Text) AndAlso grigliaComputi(riga, 7).Text.Trim <> "" Then
                totale = grigliaComputi(riga, 7).Text
                tipo = grigliaComputi(riga, 7).Tag
                ctrQTO1 = New ctrQTO
                ctrQTO1.New_load(Me.pGuidComputo, Me.pFolderTemp, riga)
                If tipo = clQTO.E_QTO.Utente Then
                    Dim formula As String = grigliaComputi(riga, 6).Tag.ToString.Trim
                    ' The formula is stored as four fields separated by |; dots become commas
                    ' before being passed on. For example "2.5|3|1|0" becomes "2,5", "3", "1",
                    ' "0". A value made only of empty fields ("|||") or with a different field
                    ' count falls back to zeros.
                    If formula <> "" AndAlso formula.Split("|"c).Count = 4 AndAlso formula.Trim <> "|||" Then
                        ctrQTO1.settaESeleziona(tipo, totale, formula.Split("|"c)(0).Replace(".", ",").Trim, formula.Split("|"c)(1).Replace(".", ",").Trim, formula.Split("|"c)(2).Replace(".", ",").Trim, formula.Split("|"c)(3).Replace(".", ",").Trim)
                    Else
                        ctrQTO1.settaESeleziona(tipo, totale, 0, 0, 0, 0)
                    End If
                Else
                    ctrQTO1.settaESeleziona(tipo, totale, 0, 0, 0, 0)
                End If
                ctrQTO1.Dock = DockStyle.Fill

                ' The editor row is inserted directly under riga, and riga is passed to New_load
                ' so okQTO updates that existing row.
                Me.grigliaComputi.CurrentCell.MoveTo(GridRangeInfo.Cell(riga + 1, 1))
                aggiungiRigaControllo(ctrQTO1, riga)

                RemoveHandler ctrQTO1.okCliccato, AddressOf okQTO
                AddHandler ctrQTO1.okCliccato, AddressOf okQTO
            End If


        End If

    End Sub

    ''' <summary>
    ''' Same flow as the drag-drop handler, but the product comes from the item double-clicked in
    ''' the price-list control.
    ''' </summary>
    Private Sub crtvociListino_doppioClick() Handles ctrVociListino1.VoceModifica
        On Error Resume Next
        If Not IsNothing(ctrVociListino1.VoceSelezionata) AndAlso Not IsNothing(ctrVociListino1.VoceSelezionata.UnitàMisura) AndAlso Not IsNothing(ctrVociListino1.VoceSelezionata.Prezzo) AndAlso
                ctrVociListino1.VoceSelezionata.UnitàMisura.Trim <> "" AndAlso ctrVociListino1.VoceSelezionata.Prezzo.Trim <> "" Then

            prodottoDroppato = ctrVociListino1.VoceSelezionata

            If Not IsNothing(prodottoDroppato) AndAlso
                    Not IsNothing(prodottoDroppato.UnitàMisura) AndAlso
                    Not IsNothing(prodottoDroppato.Prezzo) AndAlso
                    prodottoDroppato.UnitàMisura.Trim <> "" AndAlso
                    prodottoDroppato.Prezzo.Trim <> "" AndAlso
                    Not Me.voceGiàPresente(prodottoDroppato.Codice, listinoSelezionato.Codice) Then

                rimuoviRigaTotale()

                prodottoDroppato.IVA = 10

                Dim miteString As String = ""
                If miteAttivo AndAlso miteLimitAmountID.Count > 0 AndAlso miteLimitAmountID(0) <> "" Then
                    miteString = miteLimitAmountID(0) & "&" & Str(miteUnitPrice(0)) & "&" & miteUM(0) & "&" & miteDesc(0) & "&" & miteQtà(0)
                End If

                'e il prodotto non è null
                Me.aggiungiRigaComputo(prodottoDroppato, 0, listinoSelezionato.Codice, dammiProgressivoSuccessivo(), False, clQTO.E_QTO.Nessuno, "", , , , , , , , miteString)

                ctrQTO1 = New ctrQTO
                ctrQTO1.New_load(Me.pGuidComputo, Me.pFolderTemp, 0)
                ctrQTO1.selezionaPerUM(prodottoDroppato.UnitàMisura)
                ctrQTO1.Dock = DockStyle.Fill
                rimuoviRigaControllo()
                Me.grigliaComputi.CurrentCell.MoveTo(GridRangeInfo.Cell(Me.grigliaComputi.RowCount, 1))
                aggiungiRigaControllo(ctrQTO1)

                abilitaDisabilitaBottoneSalva()

                RemoveHandler ctrQTO1.okCliccato, AddressOf okQTO
                AddHandler ctrQTO1.okCliccato, AddressOf okQTO
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the editor's OK: applies the quantity, type and formula to a row, then rebuilds the
    ''' totals. valore is the computed quantity and rigaDaModificare is 0 for a newly added row.
    ''' </summary>
    Private Sub okQTO(valore As Double, tipo As clQTO.E_QTO, rigaDaModificare As Integer, formula As String)
        On Error Resume Next
        ' The editor row and the total row must be removed first; otherwise RowCount below would
        ' point at one of them instead of the newly added item.
        Me.rimuoviRigaControllo()
        Me.rimuoviRigaTotale()

        If rigaDaModificare > 0 Then
            modificaQuantità(rigaDaModificare, valore, tipo, formula)
        Else
            modificaQuantità(grigliaComputi.RowCount, valore, tipo, formula)
        End If

        ' Detaches from the editor so a later editor does not run this handler twice.
        RemoveHandler ctrQTO1.okCliccato, AddressOf okQTO

        abilitaDisabilitaBottoneSalva()

        sistemaLarghezzaColonneGrigliaComputi()

        Dim totMate As Single
        Dim totManOpe As Single
        ' Material and labour totals come back through ByRef arguments and are used to re-append
        ' the total row at the bottom.
        calcolaTotaleNew(totMate, totManOpe)

        aggiungiRigaTotaleNew(totMate, totManOpe)


    End Sub

    ''' <summary>
    ''' Writes a quantity result into a row: the formula goes into column 6's Tag, the quantity into
    ''' column 7 as text with two decimals, and the type into column 7's Tag.
    ''' </summary>
    Private Sub modificaQuantità(ByVal riga As Integer, ByVal valore As Double, ByVal tipo As String, formula As String)
        On Error Resume Next
        grigliaComputi(riga, 6).Tag = formula
        grigliaComputi(riga, 7).Text = valore.ToString("#,0.00", itIT)
        grigliaComputi(riga, 7).Tag = tipo
    End Sub

    ''' <summary>
    ''' Removes every editor row, then every non-editor row whose progressive Tag in column 2 is
    ''' missing or blank. Both loops run from the bottom up so a removal never shifts a row that is
    ''' still to be visited.
    ''' </summary>
    Private Sub rimuoviRigaControllo()
        On Error Resume Next
        Dim rowCount As Integer = Me.grigliaComputi.RowCount

        'se alzo di un livello la riga selezionata (una riga che si trova subito sopra è ancora una riga controllo) allora la elimino
        Dim i As Integer

        For i = rowCount To 1 Step -1
            If Not IsNothing(grigliaComputi(i, 1).Control) Then
                ' RemoveRange takes the first and last row of the range, so (i, i) removes only
                ' row i.
                Me.grigliaComputi.Rows.RemoveRange(i, i)
            End If
        Next

        rowCount = Me.grigliaComputi.RowCount

        For i = rowCount To 1 Step -1
            If IsNothing(grigliaComputi(i, 1).Control) AndAlso (IsNothing(grigliaComputi(i, 2).Tag) OrElse grigliaComputi(i, 2).Tag.Trim = "") Then
                Me.grigliaComputi.Rows.RemoveRange(i, i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each of the three passes looks only at the current last row (the inner loop exits after one
    ''' step) and removes it when it is a total row. Up to three totals stacked at the bottom are
    ''' cleared this way.
    ''' </summary>
    Private Sub rimuoviRigaTotale()
        ' a volte esistono 2 righe totali (mentre un controllo di qto è aperto e il prezzo viene modificato). Cerco nell'ultima riga, poi nella terzultima riga
        'rimuovo se la trovo in una delle due
        Dim i As Integer

        For t As Integer = 0 To 2

            Dim rowCount As Integer = Me.grigliaComputi.RowCount
            For i = rowCount To 1 Step -1
                If IsNothing(grigliaComputi(i, 1).Control) AndAlso èRigaTotale(i) Then
                    Me.grigliaComputi.Rows.RemoveRange(i, i)
                End If
                Exit For
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns the highest progressive in column 2's Tag plus 10, skipping editor and total rows.
    ''' For example, progressives 10 and 20 give "30", and an empty grid gives "10". Non-numeric
    ''' Tags count as 0 through Val.
    ''' </summary>
    Public Function dammiProgressivoSuccessivo() As String
        Dim max As Integer
        Dim rows As Integer = grigliaComputi.RowCount
        For i As Integer = 1 To rows Step 1
            If Not IsNothing(grigliaComputi(i, 1).Control) OrElse èRigaTotale(i) Then Continue For
            If Val(grigliaComputi(i, 2).Tag) > max Then max = Val(grigliaComputi(i, 2).Tag)
        Next

        Return max + 10
    End Function

    ''' <summary>
    ''' Appends one item row with all twelve columns styled and filled. Several columns keep a
    ''' hidden value in Tag that other methods read back: progressive (2), product ID (3), formula
    ''' (6), QTO type (7) and mite data (8).
    ''' </summary>
    Private Sub aggiungiRigaComputo(ByVal prodotto As LOGICAL_STR_SolraDex.CPM.Classi.Prodotto, ByVal quantità As Single,
                                    ByVal idListino As String, ByVal progressivo As String, ByVal nonModificabile As Boolean, ByVal tipoQTO As String, ByVal formula As String,
                                    Optional UNITA As String = "", Optional CATEGORIA As String = "", Optional INTERVENTO As String = "",
                                    Optional UNITADESC As String = "", Optional CATEGORIADESC As String = "", Optional INTERVENTODESC As String = "",
                                    Optional ByVal mite As Boolean = False, Optional ByVal datiMite As String = "")

        On Error Resume Next
        Dim riga As Integer
        If Not IsNothing(prodotto) Then
            ' A product is added when it has a non-blank unit and price and is not already present
            ' for this price list; nonModificabile rows are added even when these checks fail.
            If Not (IsNothing(prodotto.UnitàMisura) OrElse IsNothing(prodotto.Prezzo) OrElse prodotto.UnitàMisura.Trim = "" OrElse prodotto.Prezzo.Trim = "" OrElse Me.voceGiàPresente(prodotto.Codice, idListino)) OrElse nonModificabile Then
                Me.grigliaComputi.RowCount += 1
                riga = Me.grigliaComputi.RowCount

                grigliaComputi(riga, 1).CellType = GridCellTypeName.Image
                Me.grigliaComputi(riga, 2).CellType = GridCellTypeName.Static
                Me.grigliaComputi(riga, 3).CellType = GridCellTypeName.Static
                Me.grigliaComputi(riga, 4).CellType = GridCellTypeName.Static
                Me.grigliaComputi(riga, 5).CellType = GridCellTypeName.Static
                Me.grigliaComputi(riga, 6).CellType = GridCellTypeName.Static
                Me.grigliaComputi(riga, 7).CellType = GridCellTypeName.Static
                Me.grigliaComputi(riga, 8).CellType = GridCellTypeName.TextBox
                Me.grigliaComputi(riga, 9).CellType = GridCellTypeName.ComboBox : Me.grigliaComputi(riga, 9).ExclusiveChoiceList = True
                Me.grigliaComputi(riga, 10).CellType = GridCellTypeName.ComboBox : Me.grigliaComputi(riga, 10).ExclusiveChoiceList = True
                Me.grigliaComputi(riga, 11).CellType = GridCellTypeName.ComboBox : Me.grigliaComputi(riga, 11).ExclusiveChoiceList = True
                Me.grigliaComputi(riga, 12).CellType = GridCellTypeName.Image


                ' Columns 6 and 7 hold text values, so the formatted price and quantity strings
                ' are stored as written.
                grigliaComputi.ColStyles(5 + 1).CellValueType = GetType(String)
                grigliaComputi.ColStyles(5 + 2).CellValueType = GetType(String)


                Me.grigliaComputi(riga, 1).HorizontalAlignment = GridHorizontalAlignment.Center
                Me.grigliaComputi(riga, 2).HorizontalAlignment = GridHorizontalAlignment.Center
                Me.grigliaComputi(riga, 3).HorizontalAlignment = GridHorizontalAlignment.Center
                Me.grigliaComputi(riga, 4).HorizontalAlignment = GridHorizontalAlignment.Left
                Me.grigliaComputi(riga, 5).HorizontalAlignment = GridHorizontalAlignment.Center
                Me.grigliaComputi(riga, 6).HorizontalAlignment = GridHorizontalAlignment.Right
                Me.grigliaComputi(riga, 7).HorizontalAlignment = GridHorizontalAlignment.Right
                Me.grigliaComputi(riga, 8).HorizontalAlignment = GridHorizontalAlignment.Right
                Me.grigliaComputi(riga, 9).HorizontalAlignment = GridHorizontalAlignment.Center
                Me.grigliaComputi(riga, 10).HorizontalAlignment = GridHorizontalAlignment.Center
                Me.grigliaComputi(riga, 11).HorizontalAlignment = GridHorizontalAlignment.Center
                Me.grigliaComputi(riga, 12).HorizontalAlignment = GridHorizontalAlignment.Center

                Me.grigliaComputi(riga, 1).Tag = nonModificabile
                ' The image in column 1 is chosen by the mite flag: index 1 when set, 2 otherwise.
                Me.grigliaComputi(riga, 1).ImageIndex = IIf(mite, 1, 2)
                Me.grigliaComputi(riga, 1).ImageSizeMode = GridImageSizeMode.AutoStretch

                If Not IsNothing(idListino) Then
                    Me.grigliaComputi(riga, 2).Text = idListino
                Else
                    Me.grigliaComputi(riga, 2).Text = ""
                End If
                Me.grigliaComputi(riga, 2).Tag = progressivo

                Me.grigliaComputi(riga, 3).Text = prodotto.Codice
                Me.grigliaComputi(riga, 3).Tag = prodotto.ID

                Me.grigliaComputi(riga, 4).Text = prodotto.DescrizioneCompleta
                Me.grigliaComputi(riga, 4).Tag = pRaggruppatori

                If IsNothing(prodotto.UnitàMisura) Then
                    Me.grigliaComputi(riga, 5).Text = ""
                Else
                    Me.grigliaComputi(riga, 5).Text = prodotto.UnitàMisura
                End If
                Me.grigliaComputi(riga, 5).Tag = mite

                If IsNothing(prodotto.Prezzo) Then
                    Me.grigliaComputi(riga, 6).Text = "0"
                Else
                    Me.grigliaComputi(riga, 6).Text = CDbl(prodotto.Prezzo).ToString("#,0.00", itIT)
                End If
                Me.grigliaComputi(riga, 6).Tag = formula

                Me.grigliaComputi(riga, 7).Text = quantità.ToString("#,0.00", itIT)
                Me.grigliaComputi(riga, 7).Tag = tipoQTO

                Me.grigliaComputi(riga, 8).Text = prodotto.IVA
                Me.grigliaComputi(riga, 8).Tag = datiMite

                ' The three choice columns are filled only when plistaRagg holds exactly three
                ' dictionaries: unit, category and intervention, in that order.
                If Not IsNothing(plistaRagg) AndAlso plistaRagg.Count = 3 Then
                    If Not IsNothing(plistaRagg(0)) Then
                        grigliaComputi(riga, 9).ChoiceList = New Collections.Specialized.StringCollection
                        grigliaComputi(riga, 9).ChoiceList.AddRange(plistaRagg(0).Values.ToArray)
                        ' An explicit value is used only when both its code and its description
                        ' are non-blank; otherwise the defaults apply. The description is shown in
                        ' the cell and the code is kept in Tag.
                        If UNITA <> "" AndAlso UNITADESC <> "" Then
                            grigliaComputi(riga, 9).CellValue = UNITADESC
                            grigliaComputi(riga, 9).Tag = UNITA
                        Else
                            grigliaComputi(riga, 9).CellValue = UnitàDefaultDesc
                            grigliaComputi(riga, 9).Tag = UnitàDefault
                        End If
                    End If
                    If Not IsNothing(plistaRagg(1)) Then
                        grigliaComputi(riga, 10).ChoiceList = New Collections.Specialized.StringCollection
                        grigliaComputi(riga, 10).ChoiceList.AddRange(plistaRagg(1).Values.ToArray)
                        If CATEGORIA <> "" AndAlso CATEGORIADESC <> "" Then
                            grigliaComputi(riga, 10).CellValue = CATEGORIADESC
                            grigliaComputi(riga, 10).Tag = CATEGORIA
                        Else
                            grigliaComputi(riga, 10).CellValue = CategoriaDefaultDesc
                            grigliaComputi(riga, 10).Tag = CategoriaDefault
                        End If
                    End If
                    If Not IsNothing(plistaRagg(2)) Then
                        grigliaComputi(riga, 11).ChoiceList = New Collections.Specialized.StringCollection
                        grigliaComputi(riga, 11).ChoiceList.AddRange(plistaRagg(2).Values.ToArray)
                        If INTERVENTO <> "" AndAlso INTERVENTODESC <> "" Then
                            grigliaComputi(riga, 11).CellValue = INTERVENTODESC
                            grigliaComputi(riga, 11).Tag = INTERVENTO
                        Else
                            grigliaComputi(riga, 11).CellValue = InterventoDefaultDesc
                            grigliaComputi(riga, 11).Tag = InterventoDefault
                        End If
                    End If
                End If

                Me.grigliaComputi(riga, 12).ImageIndex = 0
                Me.grigliaComputi(riga, 12).ImageSizeMode = GridImageSizeMode.AutoStretch

                For i As Integer = 1 To Me.grigliaComputi.ColCount Step 1
                    Me.grigliaComputi(riga, i).Font.Size = 10
                Next

                ' The dotted left border marks the first visible column, 1 when miteAttivo is set
                ' and 2 otherwise.
                Me.grigliaComputi(riga, IIf(miteAttivo, 1, 2)).Borders.Left = New GridBorder(GridBorderStyle.DashDotDot, Color.Silver)

                Me.grigliaComputi.Model.RowHeights.ResizeToFitOptimized(GridRangeInfo.Row(riga), GridResizeToFitOptions.None)
                ' Rows are first sized to fit their content and then raised to at least 40 pixels.
                If Me.grigliaComputi.GetRowHeight(riga) < 40 Then Me.grigliaComputi.SetRowHeight(riga, riga, 40)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hosts a control in a new grid row spanning all twelve columns. With the default riga of -1
    ''' the row is appended at the end; otherwise it is inserted just below riga.
    ''' </summary>
    Private Sub aggiungiRigaControllo(ByVal controllo As Control, Optional ByVal riga As Integer = -1)
        Dim rigaDaAggiungere As Integer
        If riga > -1 Then
            rigaDaAggiungere = riga + 1
            Me.grigliaComputi.Rows.InsertRange(rigaDaAggiungere, 1)
        Else
            Me.grigliaComputi.RowCount += 1
            rigaDaAggiungere = Me.grigliaComputi.RowCount
        End If


        ' Covering columns 1 to 12 lets the control in column 1 fill the whole row width.
        Me.grigliaComputi.CoveredRanges.Add(GridRangeInfo.Cells(rigaDaAggiungere, 1, rigaDaAggiungere, 12))
        Me.grigliaComputi(rigaDaAggiungere, 1).Control = controllo
        Me.grigliaComputi(rigaDaAggiungere, 1).CellType = "Control"


        ' A fixed height of 295 is applied to give the hosted editor room.
        Me.grigliaComputi.SetRowHeight(rigaDaAggiungere, rigaDaAggiungere, 295)

        For col As Integer = 1 To Me.grigliaComputi.ColCount Step 1
            Me.grigliaComputi(rigaDaAggiungere, col).Borders.All = New GridBorder(GridBorderStyle.None, Color.White, GridBorderWeight.Medium)
        Next

        Me.grigliaComputi.Refresh()
    End Sub


End Class
End Namespace
