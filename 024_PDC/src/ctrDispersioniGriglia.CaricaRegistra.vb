' Moves dispersion data between the project held by frmMAIN and the foglio grid, where each row is
' either a locale header or an element row, told apart by the Tag on the key column. New_Load
' writes every project dispersion into the grid with one header row per locale name, then calls
' Pulisci to drop rows whose structure guid no longer exists. Registra reads the grid back,
' rebuilds the dispersion list and brings the project's locali in line with the locale names in
' use. The left text margin of the key cell (20 indented, 1 not) carries the deduction flag in
' both directions and also picks the indent button symbol. The hover buttons beside the current
' row and the per-cell combo boxes are set up from the row type and the pConstraint and pAutocomp
' tables.
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports System.Core.Extensions.Basic
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.Archivi.Elementi
Imports System.Linq.Expressions

Partial Public Class ctrDispersioniGriglia
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Restores the five hover buttons to the visibility that spostaPulsanti last stored in vis;
    ''' indices 0 to 4 are delete, duplicate, up, down and indent.
    ''' </summary>
    Public Sub accendiPulsanti()
        btnhoverElimina.Visible = vis(0)
        btnHoverDuplica.Visible = vis(1)
        btnHoverUp.Visible = vis(2)
        btnHoverDown.Visible = vis(3)
        btnhoverIndent.Visible = vis(4)
    End Sub
    ''' <summary>
    ''' Lines the hover buttons up from right to left, starting at the right edge of the key-column
    ''' cell of row riga: delete, up, down, indent, duplicate, each one button width left of the one
    ''' before. Each button's visibility is stored in vis so accendiPulsanti can restore it later.
    ''' </summary>
    Private Sub spostaPulsanti(riga As Integer, col As Integer)

        ' Without a current cell renderer no bounds can be read, so the buttons stay where they
        ' are.
        If foglio.CurrentCellRenderer Is Nothing Then Exit Sub

        Dim rect As Rectangle = foglio.CurrentCellRenderer.GetCellBoundsCore(riga, pColonne.chiaveElemento)

        ' Moving by width minus one puts the rectangle's left edge on the cell's right border;
        ' adding the grid's Location turns grid coordinates into the coordinates of this control,
        ' where the buttons live.
        rect.Offset(rect.Width - 1, 0)
        rect.Offset(foglio.Location)

        btnhoverElimina.Height = rect.Height - 3
        ' The indent button's width sets how far left of the cell's right border the delete button
        ' starts, which places it inside the cell.
        btnhoverElimina.Left = rect.Left - btnhoverIndent.Width - 1
        btnhoverElimina.Top = rect.Top + 1
        btnhoverElimina.Visible = True
        btnhoverElimina.BringToFront()

        vis(0) = True

        btnHoverUp.Height = btnhoverElimina.Height
        btnHoverUp.Location = New Point(btnhoverElimina.Location.X - btnhoverElimina.Width, btnhoverElimina.Location.Y)
        ' Up and down appear for any row whose type is not 0; indent and duplicate appear only for
        ' element rows.
        btnHoverUp.Visible = tipoRiga(riga) <> 0
        btnHoverUp.BringToFront()

        vis(2) = btnHoverUp.Visible

        btnHoverDown.Height = btnhoverElimina.Height
        btnHoverDown.Location = New Point(btnHoverUp.Location.X - btnHoverUp.Width, btnHoverUp.Location.Y)
        btnHoverDown.Visible = tipoRiga(riga) <> 0
        btnHoverDown.BringToFront()

        vis(3) = btnHoverDown.Visible

        btnhoverIndent.Height = rect.Height - 3
        btnhoverIndent.Location = New Point(btnHoverDown.Location.X - btnHoverDown.Width, btnHoverDown.Location.Y)
        btnhoverIndent.Visible = tipoRiga(riga) = E_RIGA.Elemento
        ' A left margin of 1 marks a row that is not indented (New_Load writes either 1 or 20), so
        ' the indent button shows a different symbol for plain and indented rows.
        If foglio(riga, pColonne.chiaveElemento).TextMargins.Left = 1 Then
            btnhoverIndent.Symbol = CStr(57918)
        Else
            btnhoverIndent.Symbol = CStr(57917)
        End If
        btnhoverIndent.BringToFront()

        vis(4) = btnhoverIndent.Visible

        btnHoverDuplica.Height = btnhoverElimina.Height
        btnHoverDuplica.Location = New Point(btnhoverIndent.Location.X - btnhoverIndent.Width, btnhoverIndent.Location.Y)
        btnHoverDuplica.Visible = btnhoverIndent.Visible
        btnHoverDuplica.BringToFront()

        vis(1) = btnHoverDuplica.Visible

        rect = foglio.CurrentCellRenderer.GetCellBoundsCore(riga, pColonne.chiaveElemento)
        rect.Offset(foglio.Location)

    End Sub
    ''' <summary>
    ''' Returns the text of the first pConstraint entry under key chiave whose column equals
    ''' colonna, or an empty string when the key or that column has no entry.
    ''' </summary>
    Private Function getConstraint(ByVal chiave As String, colonna As Integer) As String

        On Error Resume Next

        If pConstraint.ContainsKey(chiave) Then
            For Each element In pConstraint(chiave)
                If element.Item1 = colonna Then Return element.Item2
            Next
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Resets the name (2) and verso (5) cells of row r to black, non-bold text. Locale header rows
    ''' and rows outside 1 to RowCount are skipped.
    ''' </summary>
    Private Sub coloraRiga(r As Integer)

        On Error Resume Next

        If r <= 0 Or r > foglio.RowCount Or tipoRiga(r) = E_RIGA.Locale Then Exit Sub

        Dim colore As Color = Color.Black
        Dim mybold As Boolean

        Dim sup As Single
        Dim sup2 As Single

        If IsNumeric(foglio(r, 9).FormattedText) Then sup = foglio(r, 9).FormattedText

        If sup = 0 Then
            If IsNumeric(foglio(r, 10).Text) Then sup = foglio(r, 10).Text
            If IsNumeric(foglio(r, 11).Text) Then sup2 = foglio(r, 11).Text
            sup = sup * sup2
        End If

        foglio(r, 2).Font.Bold = mybold
        foglio(r, 2).TextColor = colore

        foglio(r, 5).Font.Bold = mybold
        foglio(r, 5).TextColor = colore
    End Sub

#Region "COMPILAZIONE AUTOCOMPLETE"
    ''' <summary>
    ''' Sets cell (r, c) up either as an exclusive autocomplete combo box or as a cell with no
    ''' choice list, depending on the constraints stored for the row's key-column text.
    ''' </summary>
    Private Sub spostaAutoComplete(ByVal r As Integer, ByVal c As Integer)

        If r <= 0 Or c <= 0 Or tipoRiga(r) = E_RIGA.Locale Then Exit Sub

        ' pEsci stays True while the cell styles change and is reset at the end.
        pEsci = True

        Dim nocaratteri As Boolean
        Dim dx As Integer

        ' Constraint entries for column c: an empty value always removes the choices, "I" removes
        ' them only on indented rows, and "@seed" shifts which pAutocomp list is used.
        If pConstraint.ContainsKey(foglio(r, pColonne.chiaveElemento).Text) Then
            For Each element In pConstraint(foglio(r, pColonne.chiaveElemento).Text)
                If element.Item1 = c AndAlso
                    element.Item2 = "" Then
                    nocaratteri = True
                    Exit For
                ElseIf element.Item1 = c AndAlso
                    element.Item2 = "I" Then
                    If rigaIndentata(r) Then
                        nocaratteri = True
                        Exit For
                    End If
                ElseIf element.Item1 = c AndAlso
                    element.Item2.StartsWith("@seed") Then

                    ' Skips six characters, the five of "@seed" plus one separator, and converts
                    ' the rest to an integer offset; for example "@seed:3" on column 10 makes the
                    ' column use pAutocomp(13).
                    dx = element.Item2.Substring(6)
                End If
            Next
        End If


        ' Exclusive style with autocomplete limits the cell to the list's values; the dropdown
        ' button is hidden, leaving autocomplete while editing as the way to pick.
        If Not nocaratteri AndAlso pAutocomp.ContainsKey(c + dx) Then
            foglio(r, c).ChoiceList = pAutocomp.Item(c + dx)
            foglio(r, c).CellType = "ComboBox"
            foglio(r, c).AutoCompleteInEditMode = GridComboSelectionOptions.Both
            foglio(r, c).DropDownStyle = GridDropDownStyle.Exclusive
            foglio(r, c).ShowButtons = GridShowButtons.Hide

        Else
            foglio(r, c).ChoiceList = Nothing
        End If

        ' The name and verso cells are forced back to Static on every call, so they stay
        ' non-editable whatever else was applied.
        foglio(r, 2).CellType = "Static"
        foglio(r, 5).CellType = "Static"

        pEsci = False
    End Sub

#End Region

    ''' <summary>
    ''' Returns the first and last row of the first selected range, or the current row for both when
    ''' nothing is selected; when several ranges are selected, only the first counts.
    ''' </summary>
    Private Sub getDaA(ByRef Da As Integer, ByRef A As Integer)

        If foglio.Selections.Ranges.Count > 0 Then
            Da = foglio.Selections.Ranges(0).Top
            A = foglio.Selections.Ranges(0).Bottom
        Else
            Da = foglio.CurrentCell.RowIndex
            A = foglio.CurrentCell.RowIndex
        End If

    End Sub
    ''' <summary>
    ''' Adds up the widths of every non-hidden column from 0 to ColCount inclusive, optionally
    ''' leaving out the key column.
    ''' </summary>
    Private Function CalcolaLColonneVisibili(Optional escludiElemento As Boolean = False) As Integer

        Dim ret As Integer
        Dim iLc As Integer = foglio.ColCount

        For I As Integer = 0 To iLc
            If escludiElemento AndAlso I = pColonne.chiaveElemento Then Continue For
            If Not foglio.GetColHidden(I) Then
                ret += foglio.ColWidths(I)
            End If
        Next

        Return ret

    End Function

    ''' <summary>
    ''' Gives the key column whatever width is left inside GridBounds after the other visible
    ''' columns, so the columns fill the grid; for example, bounds of 800 with 550 used by the
    ''' others gives it 250. Nothing happens while the grid is hidden.
    ''' </summary>
    Private Sub SistemaColonne()

        '***COLONNE***
        If foglio.Visible Then
            foglio.ColWidths(pColonne.chiaveElemento) = foglio.GridBounds.Width - CalcolaLColonneVisibili(True)
        End If
    End Sub

    Public Sub sistema()
        SistemaColonne()
    End Sub

    Public Function haFocus() As Boolean
        Return foglio.Focused
    End Function

    ''' <summary>
    ''' Brings element rows in line with the project's structures: rows whose guid in column 30
    ''' matches no structure are removed, and the others get name, U and verso copied from their
    ''' structure.
    ''' </summary>
    Public Sub Pulisci()

        On Error Resume Next

        foglio.BeginUpdate()

        ' Maps guid to structure; a duplicate guid makes Add fail, On Error Resume Next skips that
        ' failure, and the first structure is kept.
        Dim lista As New Dictionary(Of String, ProgettoPDC.clStruttura)
        Dim daCancellare As List(Of Integer)
        Dim guid As String

        For Each struttura In frmMAIN.ilProgetto.strutture
            lista.Add(struttura.guid, struttura)
        Next

        daCancellare = New List(Of Integer)

        'Leggi tutto il foglio e cerca se le guid esistono ancora
        For I As Integer = 1 To foglio.RowCount
            If tipoRiga(I) = E_RIGA.Elemento Then
                guid = foglio(I, 30).Text
                If Not lista.ContainsKey(guid) Then
                    daCancellare.Add(I)
                Else
                    '***Aggiorna coerenza struttura
                    foglio(I, 2).Text = lista(guid).nome
                    foglio(I, 15).Text = lista(guid).U
                    foglio(I, 5).Text = lista(guid).verso
                End If
            End If
        Next
        If daCancellare.Count > 0 Then
            ' Removing from the highest index down keeps the lower, still-pending indices pointing
            ' at the same rows.
            For I As Integer = daCancellare.Count - 1 To 0 Step -1
                foglio.Rows.RemoveRange(daCancellare(I), daCancellare(I))
            Next
        End If

        foglio.EndUpdate()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from frmMAIN.ilProgetto.dispersioni; the column layout written here is the
    ''' one Registra reads back, so the two must change together.
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next

        'Carica le colonne

        MostraArchivio()

        AggiornaStrutture()

        'Se il foglio è vuoto carico il locale
        Dim cm As GridFormulaCellModel
        Dim locale As String = ""
        Dim R As Integer = 1
        Dim nl As New List(Of String)
        Dim ZZ As New Dictionary(Of String, Single)


        foglio.BeginUpdate()
        foglio.RowCount = 0

        For Each dispersione In frmMAIN.ilProgetto.dispersioni

            ' The grid grows one row at a time as R passes its end.
            If R > foglio.RowCount Then foglio.RowCount += 1

            ' A locale header row is written only the first time each locale name appears; nl
            ' holds the names already written.
            If Not nl.Contains(dispersione.locale) Then
                nuovoLocale(R, dispersione.locale)
                nl.Add(dispersione.locale)
                R += 1
            End If

            ' This Tag is how tipoRiga and Registra tell element rows from locale headers.
            foglio(R, pColonne.chiaveElemento).Tag = E_RIGA.Elemento

            ' A margin of 20 marks a row deducted from the plain row above it; Registra and
            ' spostaPulsanti both read this margin back.
            If dispersione.indetrazione Then
                foglio(R, pColonne.chiaveElemento).TextMargins.Left = 20
            Else
                foglio(R, pColonne.chiaveElemento).TextMargins.Left = 1
            End If
            foglio(R, 5).CellValue = dispersione.verso
            foglio(R, 6).CellValue = dispersione.disperde
            foglio(R, 4).CellValue = dispersione.tipo
            foglio(R, 15).CellValue = dispersione.U

            ' These fields are stored as indices and shown as characters taken from the column's
            ' list of allowed characters.
            foglio(R, 14).CellValue = getCharFromIndex(E_COL.COLORE, dispersione.colore)
            foglio(R, 13).CellValue = getCharFromIndex(E_COL.SOLE, dispersione.sole)
            foglio(R, 27).CellValue = getCharFromIndex(E_COL.PROTETTO, dispersione.protetto)
            foglio(R, 1).CellValue = getCharFromIndex(E_COL.ICONA, dispersione.icona)

            foglio(R, 7).CellValue = dispersione.orienta
            foglio(R, 8).CellValue = dispersione.beta
            foglio(R, 10).CellValue = dispersione.L.ToString
            foglio(R, 11).CellValue = dispersione.H1.ToString
            foglio(R, 12).CellValue = dispersione.H2.ToString
            ' A stored surface is shown in column 9; when L, H1 and H2 are all zero, their cells
            ' are emptied so that only the surface appears.
            If dispersione.sup > 0 Then
                foglio(R, 9).CellValue = dispersione.sup.ToString
                If dispersione.L = 0 And dispersione.H1 = 0 And dispersione.H2 = 0 Then
                    foglio(R, 10).Text = ""
                    foglio(R, 11).Text = ""
                    foglio(R, 12).Text = ""
                End If
            End If
            ' Window rows get their measure cells (9 to 12) set to Static so they cannot be
            ' edited.
            If dispersione.tipo.ToLower = "finestra" Then
                foglio(R, 10).CellType = "Static"
                foglio(R, 11).CellType = "Static"
                foglio(R, 12).CellType = "Static"
                foglio(R, 9).CellType = "Static"
            End If

            foglio(R, 30).CellValue = dispersione.guidStruttura
            foglio(R, 29).CellValue = dispersione.iddb
            ' Stored as the text "1" or "0"; Registra treats only "1" as true.
            foglio(R, 31).Text = IIf(dispersione.precalcolata, "1", "0")

            '///******* NUOVO ALG AGGIUNTIVO *******///
            foglio(R, 18).CellValue = dispersione.aggH_a
            foglio(R, 19).CellValue = dispersione.aggH_b
            foglio(R, 20).CellValue = dispersione.aggH_c
            foglio(R, 23).CellValue = dispersione.aggVS_a
            foglio(R, 21).CellValue = dispersione.aggVS_b
            foglio(R, 22).CellValue = dispersione.aggVS_c
            foglio(R, 26).CellValue = dispersione.aggVD_a
            foglio(R, 24).CellValue = dispersione.aggVD_b
            foglio(R, 25).CellValue = dispersione.aggVD_c


            foglio(R, 16).CellValue = dispersione.ost_L
            foglio(R, 17).CellValue = dispersione.ost_H


            coloraRiga(R)
            R += 1
        Next

        ' An empty project still gets 10 rows, plus a "Locale unico" header in row 1 when the
        ' project has no locali.
        If foglio.RowCount = 0 Then
            foglio.RowCount = 10
            If frmMAIN.ilProgetto.locali.Count = 0 Then
                nuovoLocale(1, "Locale unico")
            End If
        End If

        ' Five spare rows follow the data for new entries.
        foglio.RowCount += 5

        BordoSinistroGriglia()
        ' R ends one past the last written row, and the formula engine recalculates every cell
        ' from row 1 to R across all columns.
        cm = foglio.Model.CellModels("FormulaCell")
        cm.Engine.RecalculateRange(GridRangeInfo.Cells(1, 1, R, foglio.ColCount))

        foglio.EndUpdate()

        ' Runs after loading so that rows whose structure was deleted disappear and the rest pick
        ' up current structure data.
        Pulisci()

    End Sub

    ''' <summary>
    ''' Finds carattere in the column's pipe-separated CaratteriPermessi list and returns its
    ''' position, or -1 when it is absent; for example, "x|y|z" with "y" gives 1.
    ''' </summary>
    Private Function getIndexFromChar(colonna As E_COL, carattere As String) As Integer

        On Error Resume Next

        Dim enunc As String = pColonne.dammiColonna(colonna).CaratteriPermessi
        Dim lista As String() = enunc.Split("|")

        For I As Integer = 0 To lista.Length - 1
            If lista(I) = carattere Then Return I
        Next

        Return -1
    End Function
    ''' <summary>
    ''' Inverse of getIndexFromChar. An index outside the list, such as -1, raises an error that On
    ''' Error Resume Next skips, so the function returns Nothing.
    ''' </summary>
    Private Function getCharFromIndex(colonna As E_COL, indice As Integer) As String

        On Error Resume Next

        Dim enunc As String = pColonne.dammiColonna(colonna).CaratteriPermessi
        Dim lista As String() = enunc.Split("|")

        Return lista(indice)
    End Function

    ''' <summary>
    ''' Rebuilds frmMAIN.ilProgetto.dispersioni from the grid in two passes, then adds and removes
    ''' project locali to match the locale names in use and fills in missing floor area and volume.
    ''' </summary>
    Public Sub Registra()

        On Error Resume Next

        Dim tipo As Integer
        Dim dispersione As ProgettoPDC.clDispersione
        Dim locale As String = ""
        Dim Z1 As Integer = 0
        Dim nomiLocali As New List(Of String)
        Dim Sup As Single
        Dim k As Integer = 0
        Dim Z11 As Integer
        Dim db_Comune As TERMOLOG.Archivi.Elementi.Comune

        frmMAIN.ilProgetto.dispersioni = New ProgettoPDC.clDispersioni
        ' The first pass makes locale header names non-empty and unique and writes the changes
        ' into the grid. A blank header becomes "Locale N", where N is the count of headers so
        ' far, and a repeated name gets the first free suffix from " (1)" to " (1000)"; for
        ' example, a second "Cucina" becomes "Cucina (1)".
        For r As Integer = 1 To foglio.RowCount

            tipo = CInt(foglio(r, pColonne.chiaveElemento).Tag)
            If tipo = 1 Then
                Z1 += 1
                If foglio(r, 2).Text = "" Then foglio(r, 2).Text = String.Format("Locale {0}", Z1.ToString)
                If nomiLocali.Contains(foglio(r, 2).Text) Then
                    For I As Integer = 1 To 1000
                        Dim ap As String = foglio(r, 2).Text + String.Format(" ({0})", I.ToString)
                        If Not nomiLocali.Contains(ap) Then
                            foglio(r, 2).Text = ap
                            Exit For
                        End If
                    Next
                End If
                nomiLocali.Add(foglio(r, 2).Text)
            End If
        Next
        ' Element rows that come before any header belong to "Locale unico".
        locale = "Locale unico"

        For r As Integer = 1 To foglio.RowCount

            tipo = CInt(foglio(r, pColonne.chiaveElemento).Tag)

            Select Case tipo
                Case 2  '***ELEMENTO***
                    dispersione = New ProgettoPDC.clDispersione
                    dispersione.nome = foglio(r, 2).Text
                    dispersione.verso = foglio(r, 5).CellValue
                    dispersione.disperde = foglio(r, 6).CellValue
                    dispersione.U = foglio(r, 15).CellValue
                    dispersione.Yie = 0
                    dispersione.orienta = foglio(r, 7).CellValue

                    dispersione.colore = getIndexFromChar(E_COL.COLORE, foglio(r, 14).CellValue)
                    dispersione.sole = getIndexFromChar(E_COL.SOLE, foglio(r, 13).CellValue)
                    dispersione.protetto = getIndexFromChar(E_COL.PROTETTO, foglio(r, 27).CellValue)
                    dispersione.icona = getIndexFromChar(E_COL.ICONA, foglio(r, 1).CellValue)

                    dispersione.tipo = foglio(r, 4).CellValue
                    dispersione.L = converti(foglio(r, 10).CellValue)
                    dispersione.H1 = converti(foglio(r, 11).CellValue)
                    dispersione.H2 = converti(foglio(r, 12).CellValue)
                    dispersione.beta = foglio(r, 8).CellValue
                    ' The surface comes from the displayed text of column 9; when it is zero it
                    ' falls back to L times H1, so L 2 and H1 3 give 6.
                    dispersione.sup = converti(foglio(r, 9).FormattedText)
                    If dispersione.sup = 0 Then
                        Sup = dispersione.L * dispersione.H1
                        dispersione.sup = Sup
                    End If
                    dispersione.locale = locale
                    dispersione.guidStruttura = foglio(r, 30).CellValue
                    dispersione.iddb = foglio(r, 29).CellValue
                    dispersione.precalcolata = foglio(r, 31).Text = "1"

                    '///******* NUOVO ALG AGGIUNTIVO *******///
                    If IsNumeric(foglio(r, 18).Text) Then dispersione.aggH_a = foglio(r, 18).CellValue
                    If IsNumeric(foglio(r, 19).Text) Then dispersione.aggH_b = foglio(r, 19).CellValue
                    If IsNumeric(foglio(r, 20).Text) Then dispersione.aggH_c = foglio(r, 20).CellValue
                    If IsNumeric(foglio(r, 23).Text) Then dispersione.aggVS_a = foglio(r, 23).CellValue
                    If IsNumeric(foglio(r, 21).Text) Then dispersione.aggVS_b = foglio(r, 21).CellValue
                    If IsNumeric(foglio(r, 22).Text) Then dispersione.aggVS_c = foglio(r, 22).CellValue
                    If IsNumeric(foglio(r, 26).Text) Then dispersione.aggVD_a = foglio(r, 26).CellValue
                    If IsNumeric(foglio(r, 24).Text) Then dispersione.aggVD_b = foglio(r, 24).CellValue
                    If IsNumeric(foglio(r, 25).Text) Then dispersione.aggVD_c = foglio(r, 25).CellValue


                    If IsNumeric(foglio(r, 16).Text) Then dispersione.ost_L = foglio(r, 16).CellValue
                    If IsNumeric(foglio(r, 17).Text) Then dispersione.ost_H = foglio(r, 17).CellValue

                    ' The dispersion is added before the margin check, so Count - 1 below is this
                    ' row's own index.
                    frmMAIN.ilProgetto.dispersioni.Add(dispersione)

                    'Questo utilizzato per detrarre le finestre alle dispersioni
                    Select Case foglio(r, pColonne.chiaveElemento).TextMargins.Left
                        Case 20
                            dispersione.indetrazione = True
                            frmMAIN.ilProgetto.dispersioni(k).detrai += dispersione.L * (dispersione.H1 + dispersione.H2) / 2.0
                        Case Else
                            k = frmMAIN.ilProgetto.dispersioni.Count - 1
                    End Select

                ' The header's name becomes the locale for the element rows that follow it.
                Case 1  '***LOCALE***
                    locale = foglio(r, 2).Text
            End Select
        Next

        '***AGGIORNA ARCHIVIO LOCALI*****

        Dim hh As New List(Of String)

        ' hh collects each distinct locale name that has at least one dispersion.
        For Each discp In frmMAIN.ilProgetto.dispersioni
            If Not hh.Contains(discp.locale) Then
                hh.Add(discp.locale)
            End If
        Next

        If hh.Count = 0 And frmMAIN.ilProgetto.dispersioni.Count > 0 Then
            hh.Add("Locale unico")
        End If

        db_Comune = New TERMOLOG.Archivi.Elementi.Comune
        ' The municipality record supplies the climate zone index used to build the scheduler of
        ' any new locale.
        db_Comune.RetrieveFromDb(frmMAIN.ilProgetto.Comune, Nome_db(), Nothing)

        Dim trovato As Boolean

        ' Each name in hh with no case-insensitive match among the locali gets a new clLocale with
        ' S and V set to zero.
        For I = 0 To hh.Count - 1
            trovato = False
            For J As Integer = 0 To frmMAIN.ilProgetto.locali.Count - 1
                If String.Equals(frmMAIN.ilProgetto.locali(J).nome, hh(I), StringComparison.CurrentCultureIgnoreCase) Then
                    trovato = True
                    Exit For
                End If
            Next
            If Not trovato Then
                Dim lccc As New ProgettoPDC.clLocale
                lccc.nome = hh(I)
                lccc.S = 0
                lccc.V = 0
                ' The zone letter is "A" shifted by the zone index, so index 2 gives "C".
                lccc.CostrusciSchedulerH(Chr(Asc("A") + db_Comune.ZonaClimatica_INDICE))
                frmMAIN.ilProgetto.locali.Add(lccc)
            End If
        Next

        ' Locali used by no dispersion are collected first and removed afterward, so the list is
        ' not changed while it is being indexed.
        Dim Eliminaci As New List(Of ProgettoPDC.clLocale)
        For I = 0 To frmMAIN.ilProgetto.locali.Count - 1
            trovato = False
            For J As Integer = 0 To hh.Count - 1
                If String.Equals(frmMAIN.ilProgetto.locali(I).nome, hh(J), StringComparison.CurrentCultureIgnoreCase) Then
                    trovato = True
                    Exit For
                End If
            Next
            If Not trovato Then
                Eliminaci.Add(frmMAIN.ilProgetto.locali(I))
            End If
        Next

        If Eliminaci.Count > 0 Then
            For Each el In Eliminaci
                frmMAIN.ilProgetto.locali.Remove(el)
            Next
        End If

        ' Sums the surface of "Pavimento" dispersions per locale. The sum fills S only where S is
        ' still zero, and V becomes S times h only where V is zero and S is positive; for example,
        ' S 20 and h 2.7 give V 54.
        Dim lisItem As New Dictionary(Of String, Single)
        For Each discp In frmMAIN.ilProgetto.dispersioni
            If discp.tipo = "Pavimento" Then
                If Not lisItem.ContainsKey(discp.locale) Then
                    lisItem.Add(discp.locale, 0)
                End If
                lisItem(discp.locale) += discp.sup
            End If
        Next
        For Each loc As ProgettoPDC.clLocale In frmMAIN.ilProgetto.locali
            If Not lisItem.ContainsKey(loc.nome) Then Continue For
            If loc.S = 0 Then loc.S = lisItem(loc.nome)
            If loc.V = 0 AndAlso loc.S > 0 Then loc.V = loc.S * loc.h
        Next
    End Sub

    ''' <summary>
    ''' Converts a cell value to Single through its text form, parsed by CSng with the current
    ''' culture; Nothing or non-numeric text gives 0, so blank cells count as zero.
    ''' </summary>
    Private Function converti(oggetto As Object) As Single
        If oggetto Is Nothing Then Return 0
        If IsNumeric(oggetto.ToString) Then
            Return CSng(oggetto.ToString)
        Else
            Return 0
        End If
    End Function

End Class
