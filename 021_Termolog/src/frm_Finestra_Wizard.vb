' Creates several new Finestra records in the archive database, each copied from one window the
' user picks and resized from a row of an editable grid. On the first wizard page the list of
' existing windows loads the chosen window's width, height, thicknesses and divider counts into
' private fields, and the numeric selector sets how many grid rows are seeded with those values.
' The toolbar and keyboard can add, duplicate, delete or clear rows. With the composite-name box
' checked, each name is rebuilt as prefix, width and height plus a two-digit counter that keeps it
' unique. On finish, Crea reloads the source window once per valid row, applies that row's values,
' recalculates it and writes it under one shared group GUID, collecting the new ids in Ids.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports RensaTra

Public Class frm_Finestra_Wizard
    Inherits RensaTra.LogicalForm

#Region "===== CAMPI ====="

    ''' <summary>
    ''' Starts True so the page-changing and count handlers do nothing while the designer code and
    ''' initForm run; only the constructor taking a database name sets it False at its end, so with
    ''' the parameterless constructor those handlers always exit at once.
    ''' </summary>
    Private Property pEsci As Boolean = True
    ''' <summary>
    ''' Largest of the four frame-side thicknesses of the selected window's first geometry; it seeds
    ''' the "S tel" column of new rows.
    ''' </summary>
    Private Property STelaio As Double
    ''' <summary>
    ''' Larger of the horizontal and vertical divider thicknesses of the selected window; it seeds
    ''' the "S div" column.
    ''' </summary>
    Private Property SDivisioni As Double
    ''' <summary>
    ''' Id of the window picked in the list; Crea treats 0 as no selection and reloads the source
    ''' from this id for every row.
    ''' </summary>
    Private Property idFinestra As Integer
    ''' <summary>
    ''' Elle and Acca hold the selected window's first-geometry width and height, copied into
    ''' columns 2 and 3 of each seeded row.
    ''' </summary>
    Private Property Elle As Double
    Private Property Acca As Double
    Private Property nDivH As Integer
    Private Property nDivV As Integer
    ''' <summary>
    ''' Names of every window currently in the database, rebuilt by ElencaFinestre; Crea rejects any
    ''' grid name found here, ignoring case.
    ''' </summary>
    Private Property pListaNomi As New List(Of String)
    Private Property pNomeDB As String
#End Region

#Region "===== PROPIETà ====="
    ''' <summary>
    ''' After a successful Crea, holds the ids of the newly written windows only; the source id is
    ''' used while the group is saved and then removed.
    ''' </summary>
    Public Property Ids() As New List(Of Integer)
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The database name must be set before initForm, because ElencaFinestre reads it to load the
    ''' list; the optional name preselects that window in the list.
    ''' </summary>
    Public Sub New(nomeDB As String, Optional ByVal nomeFinDaDup As String = "")
        InitializeComponent()

        pNomeDB = nomeDB

        initForm(nomeFinDaDup)

        pEsci = False
    End Sub

    ''' <summary>
    ''' evento click sulla lista delle finestre disponibili
    ''' </summary>
    Private Sub listboxFinestre_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles listboxFinestre.ItemSelectionChanged
        ' Any error, such as a Tag that is not a Finestra, skips to the next statement, so a field
        ' may keep its reset or earlier value.
        On Error Resume Next

        'carico la finestra selezionata
        Dim Fin As Archivi.Elementi.Finestra = e.Item.Tag

        'carico le variabili globali delle dimensioni
        SDivisioni = Nothing
        ' Each field is reset before it is recomputed so that a failed read leaves 0 rather than
        ' the previous window's value. This event fires on deselection too, so the fields follow
        ' whichever item last changed state.
        SDivisioni = Math.Max(Fin.primoGeometria.SpessDivOrizz, Fin.primoGeometria.SpessDivVert)
        STelaio = Nothing
        ' The frame thickness is the maximum of all four sides: for example sides 6, 7, 8 and 9
        ' give 9.
        STelaio = Math.Max(Fin.primoGeometria.SpessLatDestro, Fin.primoGeometria.SpessLatSinistro)
        STelaio = Math.Max(STelaio, Math.Max(Fin.primoGeometria.SpessSup, Fin.primoGeometria.SpessInf))
        Elle = Fin.primoGeometria.Larghezza
        Acca = Fin.primoGeometria.Altezza
        nDivH = Fin.primoGeometria.NDivOrizz
        nDivV = Fin.primoGeometria.NDivVert

        'memorizzo la finestra selezionata
        idFinestra = Fin.Id
    End Sub

    ''' <summary>
    ''' Cambiato il prefisso
    ''' </summary>
    Private Sub txtPrefisso_TextChanged(sender As Object, e As EventArgs) Handles txtPrefisso.TextChanged
        RicalcoloNomi()
    End Sub

    ''' <summary>
    ''' cambio pagina del wizard
    ''' </summary>
    Private Sub Wizard1_WizardPageChanging(sender As Object, e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs) Handles Wizard1.WizardPageChanging
        If pEsci Then Exit Sub

        ' Validation happens only when leaving the first page: a window must be selected and at
        ' least one window requested; setting e.Cancel keeps the wizard on that page.
        If e.OldPage Is WizardPage1 Then
            If listboxFinestre.SelectedItems.Count = 0 Then
                MsgBox(My.Resources.Seleziona_una_finestra, MsgBoxStyle.Information, My.Resources.Attenzione)
                e.Cancel = True
                listboxFinestre.Focus()
                Exit Sub
            End If

            If cmbNum.Value = 0 Then
                MsgBox("Seleziona il numero di finestre che vuoi creare", MsgBoxStyle.Information, My.Resources.Attenzione)
                e.Cancel = True
                cmbNum.Focus()
                Exit Sub
            End If

            ' Seeds the grid with the requested number of rows before the second page shows.
            PreparaTabella()
        End If
    End Sub

    ''' <summary>
    ''' cambio la riga sulla lista delle finestre primarie
    ''' </summary>
    Private Sub listboxFinestre_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listboxFinestre.SelectedIndexChanged
        If chkNomeComposto.Checked Then txtPrefisso.Focus()
    End Sub

    ''' <summary>
    ''' evento prima che il focus vada su di una cella di un grid
    ''' </summary>
    Private Sub gridFinestre_CurrentCellActivating(sender As Object, e As GridCurrentCellActivatingEventArgs) Handles gridFinestre.CurrentCellActivating
        'ignoro l'header
        If e.RowIndex = 0 Then
            e.Cancel = True
        End If

        'se il nome è composto salto la prima colonna
        If chkNomeComposto.Checked Then
            ' In composite mode the name column is computed, so activating column 1 is redirected
            ' to the width column.
            If e.ColIndex = 1 Then e.ColIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' evento di doppio click su di una finestra della lista
    ''' </summary>
    Private Sub listboxFinestre_DoubleClick(sender As Object, e As EventArgs) Handles listboxFinestre.DoubleClick
        'if it was clicked item of listbox then
        If listboxFinestre.SelectedItems.Count > 0 Then
            ' Goes through the same page-changing validation as the Next button.
            Wizard1.NavigateNext()
        End If
    End Sub

    Private Sub Wizard1_FinishButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        If gridFinestre.RowCount = 0 Then e.Cancel = True
        ' Crea writes the records and returns False after showing its own message, which leaves
        ' the dialog open for corrections.
        If Crea() Then
            DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Wizard1_CancelButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' aggiunge riga al grid
    ''' </summary>
    Private Sub btnAggiungi_Click(sender As Object, e As EventArgs) Handles btnAggiungi.Click
        On Error Resume Next
        ' If there is no current cell the error is skipped and riga stays 0, which makes Aggiungi
        ' append at the end.
        Dim riga As Integer = gridFinestre.CurrentCell.RowIndex

        Me.Aggiungi(riga)
    End Sub

    ''' <summary>
    ''' duplica riga al grid
    ''' </summary>
    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        On Error Resume Next

        Dim riga As Integer = gridFinestre.CurrentCell.RowIndex
        'non può duplicare il nome quindi parte da 1

        If riga > 0 Then
            'creo una riga uguale a questa
            gridFinestre.Rows.InsertRange(riga, 1)
            ' The inserted row pushes the current row down to riga + 1, so every column, name
            ' included, is copied from there into the new row at riga.
            Dim ncols As Integer = gridFinestre.ColCount
            For c As Integer = 1 To ncols
                gridFinestre(riga, c).CellValue = gridFinestre(riga + 1, c).CellValue
            Next
        Else
            MsgBox(My.Resources.Seleziona_la_riga_da_duplicare, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

        ' In composite mode this renames the copy so that its counter differs from the original's.
        RicalcoloNomi()
    End Sub

    ''' <summary>
    ''' elimina la riga scelta
    ''' </summary>
    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        On Error Resume Next

        ' Only the first selection range is used; when there are no ranges, the current cell's row
        ' stands in for both ends.
        Dim rigaSelectTop As Integer = gridFinestre.Selections.Ranges(0).Top
        Dim rigaSelectBottom As Integer = gridFinestre.Selections.Ranges(0).Bottom

        If gridFinestre.Selections.Ranges.Count = 0 Then
            rigaSelectTop = gridFinestre.CurrentCell.RowIndex
            rigaSelectBottom = rigaSelectTop
        End If

        'non può eliminato il nome quindi parte da 1
        If rigaSelectTop > 0 And rigaSelectBottom > 0 Then
            If rigaSelectTop = rigaSelectBottom Then
                If MsgBox(My.Resources.Elimino_la_riga_selezionata, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    ' Removes the rows from the top index through the bottom index after the user
                    ' confirms; the header row 0 is never removed because both ends must be above
                    ' 0.
                    gridFinestre.Rows.RemoveRange(rigaSelectTop, rigaSelectBottom)
                End If
            Else
                If MsgBox(My.Resources.Elimino_la_riga_selezionata, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    gridFinestre.Rows.RemoveRange(rigaSelectTop, rigaSelectBottom)
                End If
            End If
        End If

        Me.RicalcoloNomi()
    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        ' Clearing rebuilds the whole grid through initGrid, which also sets the row count to 0.
        If (MsgBox(My.Resources.Elimino_tutte_le_righe_compila, MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No) Then Return
        Me.initGrid()
    End Sub

    ''' <summary>
    ''' effettua una revisione dell'archivio finestre
    ''' </summary>
    Private Sub LinkLabelArchivio_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelArchivio.LinkClicked
        On Error Resume Next
        Dim nomeFinDaSel As String
        ' Opens the archive view modally; windows may be added, renamed or deleted there, so the
        ' list is reloaded once it closes.
        Dim v As New frmView(pNomeDB, Nothing, ClGlobal.prog, frmView.ETIPOSTRUTTURA.FINESTRA, Me, ClGlobal.folderTemp)
        v.Owner = Me
        v.nomeDB = pNomeDB
        v.ShowDialog()

        'provo a riselezionare la finestra selezionata
        nomeFinDaSel = ""
        ' The selected item's text is remembered so that ElencaFinestre can select the same window
        ' again by name after reloading.
        If listboxFinestre.SelectedItems.Count > 0 Then
            nomeFinDaSel = listboxFinestre.SelectedItems(0).Text
        End If

        ElencaFinestre(nomeFinDaSel)
    End Sub

    ''' <summary>
    ''' cambio lo stato del flag del nome composto
    ''' </summary>
    Private Sub chkNomeComposto_CheckedChanged(sender As Object, e As EventArgs) Handles chkNomeComposto.CheckedChanged
        On Error Resume Next

        ' The prefix box is shown only in composite mode, and the names are rebuilt at once in the
        ' new mode.
        txtPrefisso.Visible = chkNomeComposto.Checked
        Me.RicalcoloNomi()
        If chkNomeComposto.Checked Then txtPrefisso.Focus()
    End Sub

    ''' <summary>
    ''' cella corrente cambiata
    ''' </summary>
    Private Sub gridFinestre_CurrentCellChanged(sender As Object, e As EventArgs) Handles gridFinestre.CurrentCellChanged
        ' Runs on every change of the current cell's content, so composite names follow the latest
        ' width and height.
        Me.RicalcoloNomi()
    End Sub

    Private Sub gridFinestre_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridFinestre.CurrentCellEditingComplete
        On Error Resume Next
        Dim elenco As List(Of String)
        Dim nElementi As Integer


        'se sto cambiando la largezza o l'altezza 
        If chkNomeComposto.Checked Then
            ' Only a change to width (column 2) or height (column 3) alters a composite name, so
            ' only then is the current row renamed.
            If gridFinestre.CurrentCell.ColIndex = 2 Or gridFinestre.CurrentCell.ColIndex = 3 Then
                'creo un elenco con i nomi senza il nome corrente perchè lo tratto a parte
                elenco = New List(Of String)

                'conto quanti valori sono nel grid
                nElementi = gridFinestre.RowCount

                ' Names of every other row are collected so the current row's counter avoids all
                ' of them, not only the rows above it.
                For x As Integer = 1 To nElementi
                    'ignoro quella corrente
                    If x = gridFinestre.CurrentCell.RowIndex Then Continue For

                    'aggiungo
                    elenco.Add(gridFinestre(x, 1).Text)
                Next

                'ricalcolo il nome
                RicalcoloNomi_Riga(gridFinestre.CurrentCell.RowIndex, elenco)
            End If
        End If

        'se cambio il numero di divisioni e le divisioni sono > 0 con spessore nullo metto lo spessore divisori a 8
        If gridFinestre.CurrentCell.ColIndex = 5 Or gridFinestre.CurrentCell.ColIndex = 6 Then
            Dim n As Integer
            Dim s As Double

            ' The count is read from the editor's text because the cell value may not yet hold the
            ' edited number.
            n = gridFinestre.CurrentCell.Renderer.ControlText
            If n > 0 Then
                s = gridFinestre(gridFinestre.CurrentCell.RowIndex, 7).CellValue

                ' A positive divider count with no divider thickness gets 8.0, so the row is not
                ' later stripped of its dividers by Crea, which zeroes both counts when the
                ' thickness is 0.
                If s <= 0 Then
                    gridFinestre(gridFinestre.CurrentCell.RowIndex, 7).CellValue = 8.0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' evento di arrivo carattere dentro alla cella del grid
    ''' converto il punto/virgola nel carattere separatore dei decimali
    ''' </summary>
    Private Sub gridFinestre_GridElementiSotto_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridFinestre.CurrentCellKeyPress
        On Error Resume Next

        Dim grid As GridControl = CType(sender, GridControl)
        Dim Renderer As GridTextBoxCellRenderer

        ' The name column is left alone; numeric columns turn a dot or comma that is not the
        ' separator into the separator.
        If grid.CurrentCell.ColIndex > 1 Then
            If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
                ' Only the first character of the trimmed separator is compared.
                If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                    e.Handled = True
                    Renderer = CType(grid.CurrentCell.Renderer, GridTextBoxCellRenderer)
                    ' The key is swallowed and the separator is appended to the end of the editor
                    ' text, whatever the caret position was.
                    Renderer.ControlText = Renderer.ControlText & Programma.Sep_Dec
                    ' Moves the caret after the appended separator so typing continues with the
                    ' decimals.
                    Renderer.TextBox.SelectionStart = Renderer.TextBox.TextLength
                    Renderer.TextBox.SelectionLength = 1
                End If
            End If
        End If
    End Sub

#Region "===== FUNZIONI ====="
    ''' <summary>
    ''' Toolbar setup comes first, then the grid layout, then the window list, whose preselection
    ''' may fire the selection events that fill the size fields.
    ''' </summary>
    Private Sub initForm(nomeFinDaDup As String)
        On Error Resume Next

        'cambio il renderier della toolbar
        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta()

        'immagini della toolbar
        btnAggiungi.Image = My.Resources.Add_16x16
        btnDuplica.Image = Archivi.My.Resources.Resources.duplica_16
        btnElimina.Image = Archivi.My.Resources.Resources.elimina_16
        btnNuovo.Image = Archivi.My.Resources.Resources.nuovo_

        'descrizioni della toolbar
        btnAggiungi.ToolTipText = My.Resources.Aggiunge_una_riga
        btnDuplica.ToolTipText = My.Resources.Duplica_la_riga_corrente
        btnElimina.ToolTipText = My.Resources.Elimina_la_riga_corrente
        btnNuovo.ToolTipText = My.Resources.Elimina_tutte_le_righe

        initGrid()

        ElencaFinestre(nomeFinDaDup)
    End Sub

    ''' <summary>
    ''' inizializza il grid per la gestione delle finestre
    ''' </summary>
    Private Sub initGrid()
        gridFinestre.BeginUpdate()
        ' Turning off the command stack keeps the layout changes below out of the grid's undo
        ' history.
        gridFinestre.Model.CommandStack.Enabled = False

        ' Column 0 is the numbered row header; columns 1 to 7 are name, width, height, frame
        ' thickness, horizontal and vertical divider counts and divider thickness.
        gridFinestre.ColCount = 7

        Dim totalcolumnWidth As Single

        Strumenti.Griglia.initGriglia(gridFinestre, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Strumenti.Griglia.PulisciGriglia(gridFinestre)
        Strumenti.Griglia.GrigliaDefaultAlignRight(gridFinestre)

        gridFinestre.Properties.RowHeaders = True
        gridFinestre.DefaultRowHeight = 21

        'numeri nel row header
        gridFinestre.NumberedRowHeaders = True
        gridFinestre.ListBoxSelectionMode = SelectionMode.None

        'larghezza della colonna con i numeri 
        gridFinestre.ColWidths(0) = 22


        '=====================================================================================================================================================
        gridFinestre(0, 1).Text = My.Resources.Nome0
        gridFinestre(0, 2).Text = "L" & vbCrLf & "[cm]"
        gridFinestre(0, 3).Text = "H" & vbCrLf & "[cm]"
        gridFinestre(0, 4).Text = "S tel" & vbCrLf & "[cm]"
        gridFinestre(0, 5).Text = "n°H"
        gridFinestre(0, 6).Text = "n°V"
        gridFinestre(0, 7).Text = "S div" & vbCrLf & "[cm]"

        gridFinestre.ColStyles(1).CellTipText = My.Resources.Nome_del_serramento
        gridFinestre.ColStyles(2).CellTipText = My.Resources.Larghezza_in_cm_del_serramento
        gridFinestre.ColStyles(3).CellTipText = My.Resources.Altezza_in_cm_del_serramento
        gridFinestre.ColStyles(4).CellTipText = My.Resources.Larghezza_in_cm_del_telaio

        gridFinestre.ColStyles(5).CellTipText = My.Resources.Numero_di_divisori_orizzontal
        gridFinestre.ColStyles(6).CellTipText = My.Resources.Numero_di_divisori_verticali
        gridFinestre.ColStyles(7).CellTipText = My.Resources.Larghezza_in_cm_delle_division

        gridFinestre.ColStyles(0).HorizontalAlignment = GridHorizontalAlignment.Right
        gridFinestre.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left

        'grassetto per le intestazioni di tutte le colonne
        Dim c As Integer = gridFinestre.ColCount
        ' The upper bound is evaluated once, when the loop starts, so reusing c as the counter
        ' still runs from 1 to the column count, here 7.
        For c = 1 To c
            gridFinestre(0, c).Font.Bold = True
            gridFinestre(0, c).TextColor = Color.Gray
            gridFinestre.ColStyles(c).VerticalAlignment = GridVerticalAlignment.Middle

            'formattazioni colonne
            If c <= 2 Then gridFinestre.ColStyles(c).Format = "#,##0"
        Next


        'Sets columns from 2 on to width of 65.
        Dim i As Integer = gridFinestre.ColCount
        ' Columns 2 to 7 get 65 pixels each, 390 in all, and column 1 takes what is left: for a
        ' 500-pixel grid with a 22-pixel header and a 17-pixel scrollbar, 500 - 390 - 22 - 17 - 1
        ' = 70.
        For i = 2 To i

            'all columns same width at startup
            gridFinestre.ColWidths(i) = 65
            totalcolumnWidth += gridFinestre.ColWidths(i)

            ' Width, height, frame and divider thickness are decimal values; the two counts are
            ' integers.
            If i = 2 Or i = 3 Or i = 4 Or i = 7 Then
                'in questa griglia la larghezza è un decimale
                gridFinestre.ColStyles(i).CellValueType = GetType(System.Double)
                gridFinestre.ColStyles(i).StrictValueType = True
                gridFinestre.ColStyles(i).CurrencyEdit.CurrencyDecimalSeparator = Programma.Sep_Dec()

                'validazione
                gridFinestre.ColStyles(i).ValidateValue.Minimum = 1
                gridFinestre.ColStyles(i).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor11
            Else
                'in queste colonne il valore è un intero
                gridFinestre.ColStyles(i).CellValueType = GetType(System.Int32)
                gridFinestre.ColStyles(i).StrictValueType = True

                'validazione
                gridFinestre.ColStyles(i).ValidateValue.Minimum = 0
                gridFinestre.ColStyles(i).ValidateValue.Maximum = 20
                gridFinestre.ColStyles(i).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor12
            End If

            ' New cells in these columns show 0 until a value is set.
            gridFinestre.ColStyles(i).Text = "0"
        Next

        'la prima colonna prende tutto lo spazio rimanente
        gridFinestre.ColWidths(1) = CInt(gridFinestre.Width - totalcolumnWidth - gridFinestre.ColWidths(0) - SystemInformation.VerticalScrollBarWidth - 1)

        'altezza della prima riga header
        gridFinestre.RowHeights(0) = gridFinestre.DefaultRowHeight * 2

        'azzero le righe del grid
        gridFinestre.RowCount = 0

        gridFinestre.EndUpdate()
    End Sub

    ''' <summary>
    ''' mostra un anteprima del serramento selezionato
    ''' </summary>
    Private Sub Mostra()
    End Sub

    ''' <summary>
    ''' ricalcola il nome di tutte le righe in base alla dimensione
    ''' </summary>
    Private Sub RicalcoloNomi()
        On Error Resume Next

        Dim elenco As List(Of String)
        Dim nrighe As Integer

        'abilito l'eliminazione solo se ci sono righe
        btnElimina.Enabled = (gridFinestre.RowCount > 0)

        'stop update del grid
        gridFinestre.BeginUpdate()

        ' Names are built from top to bottom and each finished name is added to the list, so a row
        ' only avoids names of rows above it: two 120x150 rows with prefix F become F [120x150] 01
        ' and F [120x150] 02.
        elenco = New List(Of String)
        ' In composite mode the name cells are static so the user cannot type over computed names;
        ' otherwise they are plain text boxes.
        If chkNomeComposto.Checked Then
            'nomi composti

            'rendo il nome non editabile
            gridFinestre.ColStyles(1).CellType = GridCellTypeName.Static

            nrighe = gridFinestre.RowCount
            For r As Integer = 1 To nrighe
                RicalcoloNomi_Riga(r, elenco)
                elenco.Add(gridFinestre(r, 1).Text)
            Next
        Else
            'nome intero
            'rendo il nome editabile
            gridFinestre.ColStyles(1).CellType = GridCellTypeName.TextBox
        End If

        'riprendo l'update del grid
        gridFinestre.EndUpdate()
        gridFinestre.Refresh()
    End Sub

    ''' <summary>
    ''' ricalcolo il nome della riga riga
    ''' </summary>
    Private Sub RicalcoloNomi_Riga(riga As Integer, elenco As List(Of String))
        On Error Resume Next

        Dim NuovoNome As String
        Dim appendi As Integer
        Dim counter As Integer

        ' The name is prefix, width text and height text in brackets, then a counter; Trim drops
        ' the leading space when the prefix is empty, giving for example "[120x150] 01".
        NuovoNome = String.Format("{0} [{1}x{2}] {3}", _
                                  txtPrefisso.Text, _
                                  gridFinestre(riga, 2).Text, _
                                  gridFinestre(riga, 3).Text, _
                                  "01")

        NuovoNome = NuovoNome.Trim

        appendi = 1
        ' While the candidate is taken, the counter is rebuilt from appendi, which starts at 1, so
        ' the first retry yields 01 again and the second yields 02. After 1000 attempts the last
        ' candidate is kept even if it is still taken.
        For counter = 1 To 1000
            If elenco.Contains(NuovoNome) Then
                NuovoNome = String.Format("{0} [{1}x{2}] {3}", _
                                  txtPrefisso.Text, _
                                  gridFinestre(riga, 2).Text, _
                                  gridFinestre(riga, 3).Text, _
                                  appendi.ToString("00"))

                NuovoNome = NuovoNome.Trim

                appendi += 1
            Else
                Exit For
            End If
        Next

        ' The row's name cell is overwritten in every case, so hand-typed names are lost in
        ' composite mode.
        gridFinestre(riga, 1).Text = NuovoNome
    End Sub

    ''' <summary>
    ''' salvo la matrice
    ''' </summary>
    Private Sub Registra()
    End Sub

    ''' <summary>
    ''' riempie la lista con i serramenti presenti
    ''' </summary>
    Private Sub ElencaFinestre(nomeFinDaDup As String)
        On Error Resume Next
        Dim lvItem As ListViewItem

        ' The name list and the items are rebuilt from scratch so deleted or renamed windows do
        ' not linger.
        pListaNomi.Clear()

        Dim listaFinestre As New Archivi.Elementi.clCollezioneFinestre(ClGlobal.folderTemp)

        'carico la lista delle finestre
        listaFinestre.RetrieveFromDB(pNomeDB, ClGlobal.prog, Archivi.Elementi.clCollezioneFinestre.E_ORDINA.id_asc, "", False, False)

        listboxFinestre.BeginUpdate()
        listboxFinestre.Items.Clear()

        'per ogni serramento su elementi sotto
        For i = 0 To listaFinestre.Count - 1
            'aggiungo il nome alla lista
            pListaNomi.Add(listaFinestre(i).Nome)

            ' Each item shows name, width and height with no decimals; the Finestra object itself
            ' goes in the Tag for the selection handler.
            lvItem = New ListViewItem(listaFinestre(i).Nome)
            lvItem.SubItems.Add(listaFinestre(i).primoGeometria.Larghezza.ToString("N0"))
            lvItem.SubItems.Add(listaFinestre(i).primoGeometria.Altezza.ToString("N0"))

            lvItem.Tag = listaFinestre(i)

            listboxFinestre.Items.Add(lvItem)

            ' Exact, case-sensitive match on the name selects the window to duplicate.
            If lvItem.Text = nomeFinDaDup Then lvItem.Selected = True
        Next

        listboxFinestre.Columns(1).Width = 60
        listboxFinestre.Columns(2).Width = 60
        ' The name column takes the list width minus the two 60-pixel columns, the scrollbar and
        ' an 8-pixel margin.
        listboxFinestre.Columns(0).Width = listboxFinestre.Width - 120 - SystemInformation.VerticalScrollBarWidth - 8

        If listboxFinestre.SelectedItems.Count > 0 Then
            listboxFinestre.SelectedItems(0).EnsureVisible()
        End If

        listboxFinestre.EndUpdate()
    End Sub

    ''' <summary>
    ''' Crea le finestre
    ''' </summary>
    Private Function Crea() As Boolean
        ' Errors inside Crea skip to the next statement; writes and lookups report failure through
        ' Err.Description after Err.Clear.
        On Error Resume Next

        'scorro su tutte le righe salvate e verifico se qualcuno di questi nuovi nomi è già presente
        Me.Cursor = Cursors.WaitCursor
        Dim nome As String
        Dim larghezzaRiga As Double
        Dim altezzaRiga As Double
        Dim NumDH_1 As Integer
        Dim NumDV_1 As Integer
        Dim sTelaioRiga As Double
        Dim sDiv As Double
        Dim Sezioni As Integer

        '======= GUID  ============================================
        '' Creo il guid per la nidiata
        Dim GuidNidiata As String = System.Guid.NewGuid.ToString
        '======= GUID  ============================================

        'controllo che la finestra esista ancora
        Dim idFinestraOriginale As Integer
        ' Without a selected window nothing is written and the user is told the window does not
        ' exist.
        idFinestraOriginale = idFinestra
        If idFinestraOriginale > 0 Then
            Dim XPerimetroNorma As Double
            Dim perimetroSX As Double
            Dim perimetroSD As Double

            'verifico se i nomi sono stati cambiati
            Dim nomeDoppio As Boolean
            Dim totScorrevoli As Double

            Dim nRiga As Integer
            Dim LarghezzaVetro_Dx As Double
            Dim AltezzaVetro_Up As Double

            'verifico colore nomi
            For riga As Integer = 1 To gridFinestre.RowCount
                ' Every row is reset to white first, then any row whose name already exists in the
                ' database turns red; all duplicates are marked before returning False.
                nome = gridFinestre(riga, 1).Text.ToLower
                gridFinestre.RowStyles(riga).BackColor = Color.White

                If pListaNomi.Contains(nome, StringComparer.CurrentCultureIgnoreCase) Then
                    gridFinestre.RowStyles(riga).BackColor = Color.Red
                    nomeDoppio = True
                End If
            Next

            If nomeDoppio Then
                MsgBox(My.Resources.Devi_cambiare_il_nome_dei_serr, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.Cursor = Cursors.Default
                Return False
            End If

            '======= GUID  ============================================
            ''scorro le finestre create
            Ids.Clear()

            ''se la matrice contiene almeno una finestra allora aggiungo anche la finestra da cui sono state duplicate
            Ids.Add(idFinestra)
            '======= GUID  ============================================

            nRiga = gridFinestre.RowCount
            ' Rows with an empty name or a width or height of 0 or less are skipped and not
            ' counted in Sezioni.
            For riga = 1 To nRiga

                'controlli essenziali prima di rendere effettive le modifiche
                nome = gridFinestre(riga, 1).Text
                larghezzaRiga = gridFinestre(riga, 2).CellValue
                altezzaRiga = gridFinestre(riga, 3).CellValue
                sTelaioRiga = gridFinestre(riga, 4).CellValue
                NumDH_1 = gridFinestre(riga, 5).CellValue
                NumDV_1 = gridFinestre(riga, 6).CellValue
                sDiv = gridFinestre(riga, 7).CellValue

                If nome <> "" And larghezzaRiga > 0 And altezzaRiga > 0 Then
                    Sezioni += 1

                    '======= GUID  ============================================
                    Dim Finestra As New Archivi.Elementi.Finestra(pNomeDB, ClGlobal.prog, ClGlobal.folderTemp)
                    ' Clearing Err first means the message below shows only an error raised by
                    ' this lookup.
                    Err.Clear()
                    Finestra.RetrieveFromId(pNomeDB, idFinestraOriginale, Nothing)
                    ' The source is reloaded for each row so every copy starts from the stored
                    ' original, not from the previous row's edits; Id 0 means it could not be
                    ' read.
                    If Finestra.Id = 0 Then
                        MsgBox(Err.Description, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Me.Cursor = Cursors.Default
                        Return False
                    End If

                    'prendo i valori significativi della finestra originale
                    LarghezzaVetro_Dx = Finestra.primoGeometria.Larghezza / 100
                    AltezzaVetro_Up = Finestra.primoGeometria.Altezza / 100
                    XPerimetroNorma = 2 * (LarghezzaVetro_Dx + AltezzaVetro_Up)
                    perimetroSX = XPerimetroNorma - LarghezzaVetro_Dx
                    perimetroSD = XPerimetroNorma - (LarghezzaVetro_Dx * 2)

                    ' The copy drops the source's id and gets a new GUID and the row's name, so it
                    ' is stored as a separate record.
                    Finestra.Id = 0
                    Finestra.Nome = nome
                    Finestra.GUID = Guid.NewGuid.ToString

                    ' A divider thickness of 0 removes the dividers, and no dividers force the
                    ' thickness to 0, so counts and thickness always agree.
                    If sDiv = 0 Then
                        NumDV_1 = 0
                        NumDH_1 = 0
                    End If

                    If NumDV_1 = 0 And NumDH_1 = 0 Then sDiv = 0

                    ' A frame thickness of 0 becomes 10, and the grid is updated to show the value
                    ' actually used.
                    If sTelaioRiga = 0 Then
                        sTelaioRiga = 10
                        gridFinestre(riga, 4).CellValue = sTelaioRiga
                    End If

                    Finestra.primoGeometria.Larghezza = larghezzaRiga
                    Finestra.primoGeometria.Altezza = altezzaRiga
                    Finestra.primoGeometria.SpessInf = sTelaioRiga
                    Finestra.primoGeometria.SpessSup = sTelaioRiga
                    Finestra.primoGeometria.SpessLatDestro = sTelaioRiga
                    Finestra.primoGeometria.SpessLatSinistro = sTelaioRiga
                    Finestra.primoGeometria.NDivOrizz = NumDH_1
                    Finestra.primoGeometria.NDivVert = NumDV_1
                    Finestra.primoGeometria.SpessDivOrizz = sDiv
                    Finestra.primoGeometria.SpessDivVert = sDiv

                    ' For a window with a second geometry, both geometries get the same size,
                    ' thicknesses and dividers.
                    If Finestra.Doppio Then
                        Finestra.secondoGeometria.Larghezza = larghezzaRiga
                        Finestra.secondoGeometria.Altezza = altezzaRiga
                        Finestra.secondoGeometria.SpessInf = sTelaioRiga
                        Finestra.secondoGeometria.SpessSup = sTelaioRiga
                        Finestra.secondoGeometria.SpessLatDestro = sTelaioRiga
                        Finestra.secondoGeometria.SpessLatSinistro = sTelaioRiga
                        Finestra.secondoGeometria.NDivOrizz = NumDH_1
                        Finestra.secondoGeometria.NDivVert = NumDV_1
                        Finestra.secondoGeometria.SpessDivOrizz = sDiv
                        Finestra.secondoGeometria.SpessDivVert = sDiv
                    End If

                    'calcolo
                    Finestra.Calcolo_Completo()

                    'con il calcolo i pannelli della finestra sono stati cambiati, rimappo i parametri delle aperture
                    'conto i serramenti scorrevoli
                    totScorrevoli = 0
                    ' After the full recalculation each association is copied into a new
                    ' structure, and its length is remapped from the source size to the new size.
                    For i As Integer = 0 To Finestra.Finestre_Associazioni.Count - 1
                        Dim s As Archivi.Elementi.Finestra.E_ASSOCIAZIONE
                        s = New Archivi.Elementi.Finestra.E_ASSOCIAZIONE()

                        s.Lunghezza = Finestra.Finestre_Associazioni(i).Lunghezza
                        s.Altezza = Finestra.Finestre_Associazioni(i).Altezza
                        s.DeltaH = Finestra.Finestre_Associazioni(i).DeltaH
                        s.DeltaHBar = Finestra.Finestre_Associazioni(i).DeltaHBar
                        s.Descrizione = Finestra.Finestre_Associazioni(i).Descrizione
                        s.IDStruttura = Finestra.Finestre_Associazioni(i).IDStruttura

                        ' PonteTermico lengths are matched against the source values within 0.0001
                        ' and mapped to the same quantity for the new size. For source 120x150 and
                        ' new 100x200: 1.2 becomes 1.0, 1.5 becomes 2.0, 5.4 becomes 6.0, 4.2
                        ' becomes 5.0, 3.0 becomes 4.0, and any other length becomes the full new
                        ' perimeter, 6.0.
                        If Finestra.Finestre_Associazioni(i).Tipo = Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.PonteTermico Then

                            totScorrevoli += 1
                            If Math.Abs(Finestra.Finestre_Associazioni(i).Lunghezza - (LarghezzaVetro_Dx)) < 0.0001 Then
                                s.Lunghezza = (Finestra.primoGeometria.Larghezza / 100)
                            Else
                                If Math.Abs(Finestra.Finestre_Associazioni(i).Lunghezza - AltezzaVetro_Up) < 0.0001 Then
                                    s.Lunghezza = (Finestra.primoGeometria.Altezza / 100)
                                Else
                                    If Math.Abs(Finestra.Finestre_Associazioni(i).Lunghezza - XPerimetroNorma) < 0.0001 Then
                                        s.Lunghezza = (2 * (Finestra.primoGeometria.Larghezza + Finestra.primoGeometria.Altezza) / 100)
                                    Else
                                        If Math.Abs(Finestra.Finestre_Associazioni(i).Lunghezza - perimetroSX) < 0.0001 Then
                                            s.Lunghezza = ((2 * (Finestra.primoGeometria.Larghezza + Finestra.primoGeometria.Altezza) - Finestra.primoGeometria.Larghezza) / 100)
                                        Else
                                            If Math.Abs(Finestra.Finestre_Associazioni(i).Lunghezza - perimetroSD) < 0.0001 Then
                                                s.Lunghezza = ((2 * (Finestra.primoGeometria.Larghezza + Finestra.primoGeometria.Altezza) - Finestra.primoGeometria.Larghezza * 2) / 100)
                                            Else
                                                s.Lunghezza = (2 * (Finestra.primoGeometria.Larghezza + Finestra.primoGeometria.Altezza) / 100)
                                            End If
                                        End If
                                    End If
                                End If

                            End If

                        Else
                            ' Other association types always take the new width divided by 100.
                            s.Lunghezza = Finestra.primoGeometria.Larghezza / 100
                        End If

                        s.Posizione = Finestra.Finestre_Associazioni(i).Posizione
                        s.Sopra = Finestra.Finestre_Associazioni(i).Sopra
                        s.Tipo = Finestra.Finestre_Associazioni(i).Tipo
                        s.U = Finestra.Finestre_Associazioni(i).U
                        Finestra.Finestre_Associazioni(i) = s

                    Next

                    'calcolo totale serramenti scorrevoli
                    If totScorrevoli > 1 Then
                        ' With two or more PonteTermico associations the remapped length is shared
                        ' out: two entries of 6.0 each become 3.0.
                        For i As Integer = 0 To Finestra.Finestre_Associazioni.Count - 1
                            If Finestra.Finestre_Associazioni(i).Tipo = Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.PonteTermico Then
                                Dim assoc As Archivi.Elementi.Finestra.E_ASSOCIAZIONE = Finestra.Finestre_Associazioni(i)
                                assoc.Lunghezza /= totScorrevoli
                                Finestra.Finestre_Associazioni(i) = assoc
                            End If
                        Next
                    End If


                    'scrittura su db
                    '======= GUID  ============================================
                    ''associo il guid della nidiata
                    Finestra.GUID_Nidiata = GuidNidiata
                    ' All records of this run share GuidNidiata; if a write fails, rows written
                    ' earlier stay in the database and Crea returns False.
                    Err.Clear()
                    If Not Finestra.writeOnDB(pNomeDB, False, False, False, Nothing) Then
                        MsgBox(Err.Description, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Me.Cursor = Cursors.Default
                        Return False
                    End If
                    ' The id is read back after writing, and a preview is generated for the new
                    ' record.
                    Ids.Add(Finestra.Id)
                    Archivi.Elementi.Finestra.CreaAnteprima(pNomeDB, Finestra.Id, 155, 155, False)
                    '======= GUID  ============================================
                End If
            Next

            ' Sezioni counts the rows actually written; with none, the user is told and Crea
            ' returns False.
            If Sezioni > 0 Then
            Else
                MsgBox(My.Resources.Nessuna_finestra_creata, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.Cursor = Cursors.Default
                Return False
            End If

            ''scrittura su db
            Archivi.Elementi.clCollezioneFinestre.AggiornaNidiata(pNomeDB, GuidNidiata, Ids)
            Ids.RemoveAt(0)

            Me.Cursor = Cursors.Default
            Return True
        Else
            MsgBox(My.Resources.La_finestra_selezionata_non_es, MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.Cursor = Cursors.Default
            Return False
        End If
    End Function


    Private Sub Aggiungi(riga As Integer)
        On Error Resume Next

        ' With a current data row the new row goes right below it; with none (riga 0) it is
        ' appended at the end.
        If riga > 0 Then
            riga += 1 'aggiungo sotto
            gridFinestre.Rows.InsertRange(riga, 1)
            gridFinestre.CurrentCell.MoveTo(riga, 1, CType(8, GridSetCurrentCellOptions))
        Else
            gridFinestre.RowCount += 1 'aggiungo a fine lista
            riga = gridFinestre.RowCount
        End If

        ' New rows start from the selected window's values, so all of them are 0 when nothing has
        ' been selected yet.
        gridFinestre(riga, 2).CellValue = Elle
        gridFinestre(riga, 3).CellValue = Acca
        gridFinestre(riga, 4).CellValue = STelaio
        gridFinestre(riga, 5).CellValue = nDivH
        gridFinestre(riga, 6).CellValue = nDivV
        gridFinestre(riga, 7).CellValue = SDivisioni


        ' Renaming runs before the cursor moves so a composite name is already shown when editing
        ' begins.
        Me.RicalcoloNomi()
        'vado sulla prima colonna editabile
        If chkNomeComposto.Checked Then
            gridFinestre.CurrentCell.MoveTo(riga, 2)
        Else
            gridFinestre.CurrentCell.MoveTo(riga, 1)
        End If

        ' Edit mode opens on the name column, or on the width column in composite mode.
        gridFinestre.CurrentCell.BeginEdit()
    End Sub

#End Region

#Region "===== tastiere e click ====="

    Private Sub frm_Finestra_Wizard_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next

        ' Keyboard shortcuts trigger the toolbar buttons: Insert adds, Delete deletes and
        ' Shift+Enter duplicates, each with the button's own checks.
        Select Case e.KeyCode
            Case Keys.Insert
                btnAggiungi.PerformClick()

            Case Keys.Delete
                btnElimina.PerformClick()

            Case Keys.Enter
                If e.Shift Then
                    btnDuplica.PerformClick()
                End If
        End Select
    End Sub

    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' The form sees every key first. Codes 46 and 44 are the dot and the comma, and either one
        ' becomes the decimal separator, except in the prefix box and the name column.
        If txtPrefisso.Focused OrElse (gridFinestre.ContainsFocus AndAlso gridFinestre.CurrentCell.ColIndex = 1) Then Exit Sub
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec()) Then e.KeyChar = Programma.Sep_Dec()
    End Sub

#End Region

    Private Sub cmbNum_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbNum.ValueChanged
        On Error Resume Next

        ' Ignored while the form is being built, when the value is first set.
        If pEsci Then Exit Sub

        'se non è stata scelta alcuna finestra allora non faccio niente
        If Me.listboxFinestre.SelectedItems.Count = 0 Then
            MsgBox(My.Resources.Seleziona_una_finestra, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        ElseIf Me.listboxFinestre.SelectedItems.Count > 0 Then
            ' Changing the count resizes the grid at once, without waiting for the page change.
            PreparaTabella()
        End If


    End Sub

    Private Sub PreparaTabella()
        On Error Resume Next

        'prendo il numero di finestre che si vuole creare
        Dim nFinestre As Integer
        ' Setting RowCount drops trailing rows when the number shrinks and appends empty rows when
        ' it grows.
        nFinestre = Convert.ToInt32(Me.cmbNum.Value)

        'aggiungo le righe
        gridFinestre.RowCount = nFinestre
        gridFinestre(0, 0).Borders.Left = Griglia.bordoGriglia

        'inserisco le dimensioni
        For i As Integer = 1 To nFinestre
            gridFinestre(i, 0).Borders.Left = Griglia.bordoGriglia
            ' Only rows with no name are seeded, so rows the user has already filled in keep their
            ' values.
            If gridFinestre(i, 1).Text = "" Then
                gridFinestre(i, 2).CellValue = Elle
                gridFinestre(i, 3).CellValue = Acca
                gridFinestre(i, 4).CellValue = STelaio
                gridFinestre(i, 5).CellValue = nDivH
                gridFinestre(i, 6).CellValue = nDivV
                gridFinestre(i, 7).CellValue = SDivisioni
            End If
        Next

        'aggiorno i nomi
        RicalcoloNomi()
    End Sub


End Class
