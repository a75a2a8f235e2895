' Lets the user edit a list of loss items in a Syncfusion grid, where each row has a count, a type
' chosen from a combo and a k value. Load sets up the grid and copies each item of the collection
' given to the constructor into a row. The item object itself is kept in the Tag of a hidden fifth
' column. A row's Imposta button creates or updates that object, either through the detail dialog
' or by cloning and retyping it, and writes its k back to the grid. OK checks the counts, then
' clears the collection and refills it from the rows that carry a Tag.
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.RetiGas
Public Class frmPerditeConcentrate
    Inherits RensaTra.LogicalForm

    Private concentrate As coll_concentrate
    Private concentratacorrente As cl_concentrata
    Private defaultconc As cl_concentrata
    ''' <summary>
    ''' Shared choice list for every Tipo combo. Its four strings must match, character for
    ''' character, the Select Case labels in Load and in the button handler.
    ''' </summary>
    Dim items As New System.Collections.Specialized.StringCollection()

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Load reads this collection to fill the grid, and OK clears and rewrites it, so it must be
    ''' set before the form is shown.
    ''' </summary>
    Public Sub New(ByVal _concentrate As coll_concentrate)
        InitializeComponent()
        concentrate = _concentrate
    End Sub

    Private Sub frmPerditeConcentrate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Imposto la griglia
        impostaGriglia()
        ' Grid rows are 1-based and the collection is 0-based, so grid row i shows item i-1. For
        ' example, with three items, rows 1 to 3 show items 0 to 2.
        GridPerdite.RowCount = concentrate.Count
        Dim righeinserite As Integer
        righeinserite = concentrate.Count
        'Ciclo le concentrate inserite
        For i As Integer = 1 To righeinserite

            PopolaRiga(i)
            GridPerdite(i, 1).CellValue = concentrate(i - 1).numero
            ' The four curve kinds all collapse to one combo label. The detail dialog is the only
            ' way the specific curve kind is chosen.
            Select Case concentrate(i - 1).tipo
                Case cl_concentrata.E_Tipo.gomito, cl_concentrata.E_Tipo.curva45, _
                cl_concentrata.E_Tipo.curva60, cl_concentrata.E_Tipo.curva90
                    GridPerdite(i, 2).CellValue = "Curva o gomito"
                Case cl_concentrata.E_Tipo.presa
                    GridPerdite(i, 2).CellValue = "Presa di pressione"
                Case cl_concentrata.E_Tipo.rubinetto
                    GridPerdite(i, 2).CellValue = "Rubinetto/valvola"
                Case cl_concentrata.E_Tipo.restringimento
                    GridPerdite(i, 2).CellValue = "Restringimento di sezione"
            End Select
            GridPerdite(i, 3).CellValue = concentrate(i - 1).k
            ' The hidden column keeps the original object. A loaded row is saved on OK even if its
            ' button is never pressed.
            GridPerdite(i, 5).Tag = concentrate(i - 1)

        Next
    End Sub
    Private Sub impostaGriglia()

        ' Painting is suspended until EndUpdate at the end, and undo is turned off while the
        ' layout is built.
        GridPerdite.BeginUpdate()
        GridPerdite.CommandStack.Enabled = False
        GridPerdite.ColCount = 5
        GridPerdite.ShouldSynchronizeCurrentCell = True
        GridPerdite.VScrollBehavior = GridScrollbarMode.Enabled
        GridPerdite.HScrollBehavior = GridScrollbarMode.Automatic
        GridPerdite.EnterKeyBehavior = CType(8, GridDirectionType)
        GridPerdite.NumberedRowHeaders = False
        GridPerdite.Properties.RowHeaders = False
        GridPerdite.Properties.Buttons3D = False

        GridPerdite.BaseStylesMap("Header").StyleInfo.Borders.All = New GridBorder(CType(6, GridBorderStyle), Color.Silver)
        GridPerdite.RowCount = 1
        ' Column 5 is never shown. It exists only to hold each row's item object in its Tag.
        GridPerdite.SetColHidden(5, 5, True)
        'n°
        GridPerdite(0, 1).Text = "Numero"
        GridPerdite.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        'Tipo
        GridPerdite(0, 2).Text = "Tipo"
        GridPerdite.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left
        GridPerdite.ColWidths(2) = 200
        ' Items are appended on each call, so this method must run only once per form instance, as
        ' Load does.
        items.Add("Curva o gomito")
        items.Add("Rubinetto/valvola")
        items.Add("Presa di pressione")
        items.Add("Restringimento di sezione")
        'k
        GridPerdite(0, 3).Text = "k"
        GridPerdite.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Left
        GridPerdite.ColStyles(3).CellValueType = GetType(Double)
        GridPerdite.ColStyles(3).Format = "#,##0.00"
        'setto 
        GridPerdite(0, 4).Text = "Imposta"
        GridPerdite.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Left

        'Gestisco l'evento sul bottone per aprire il dettaglio
        AddHandler GridPerdite.CellButtonClicked, AddressOf Me.GridPerdite_CellButtonClicked
        GridPerdite.Properties.DisplayVertLines = True

        'popolo la griglia
        PopolaRiga(1)

        GridPerdite.BorderStyle = BorderStyle.None
        GridPerdite.ColStyles(1).Borders.Left = New GridBorder(CType(6, GridBorderStyle), Color.FromArgb(230, 230, 230))
        GridPerdite.RowStyles(0).Borders.Top = New GridBorder(CType(6, GridBorderStyle), Color.FromArgb(230, 230, 230))

        Me.GridPerdite(0, 1).CellTipText = "Numero elementi"
        Me.GridPerdite(0, 2).CellTipText = "Tipo di pezzo speciale"
        Me.GridPerdite(0, 3).CellTipText = "k singolo pezzo speciale"
        Me.GridPerdite(0, 4).CellTipText = "Premi per impostare..."

        ' Sizes the grid to the four visible columns plus a 20 pixel margin, with the hidden
        ' column left out.
        GridPerdite.Width = GridPerdite.ColWidths(1) + GridPerdite.ColWidths(2) + GridPerdite.ColWidths(3) + _
        GridPerdite.ColWidths(4) + 20
        GridPerdite.EndUpdate()

    End Sub
    Private Sub PopolaRiga(ByVal riga As Integer)
        GridPerdite(riga, 2).CellValue = "Curva o gomito"
        GridPerdite(riga, 2).CellType = "ComboBox"
        GridPerdite(riga, 2).ChoiceList = items
        GridPerdite(riga, 2).ExclusiveChoiceList = True

        'setto
        GridPerdite(riga, 4).CellType = "PushButton"
        GridPerdite(riga, 4).CellAppearance = GridCellAppearance.Raised
    End Sub

    ''' <summary>
    ''' Only column 4 (Imposta) is handled. The choice made depends on the text currently in the
    ''' row's Tipo combo.
    ''' </summary>
    Private Function GridPerdite_CellButtonClicked(ByVal sender As Object, ByVal e As GridCellButtonClickedEventArgs) As Object
        If e.ColIndex = 4 Then
            Dim sceltaConc As frmDettagioConcentrata
            ' A new row gets a clone of the row above when that row has an object, so its settings
            ' carry over. Otherwise it gets a fresh default item.
            If GridPerdite(e.RowIndex, 5).Tag Is Nothing Then
                'carico l'ultimo inserito
                If e.RowIndex > 1 AndAlso GridPerdite(e.RowIndex - 1, 5).Tag IsNot Nothing Then
                    GridPerdite(e.RowIndex, 5).Tag = DirectCast(GridPerdite(e.RowIndex - 1, 5).Tag, cl_concentrata).Clone
                Else
                    Dim primaconc As New cl_concentrata
                    GridPerdite(e.RowIndex, 5).Tag = primaconc
                End If
            End If
            Select Case GridPerdite(e.RowIndex, 2).CellValue
                ' Curves and section narrowings open the detail dialog on the row's object. The
                ' Tag and k change only if the dialog returns OK.
                Case "Curva o gomito"

                    Dim conc As cl_concentrata = CType(GridPerdite(e.RowIndex, 5).Tag, cl_concentrata)
                    sceltaConc = New frmDettagioConcentrata(frmDettagioConcentrata.E_Tipo.e_curva, conc)
                    If sceltaConc.ShowDialog = DialogResult.OK Then
                        conc = sceltaConc.Concentrata
                        GridPerdite(e.RowIndex, 5).Tag = conc
                        GridPerdite(e.RowIndex, 3).CellValue = conc.k
                    End If
                Case "Rubinetto/valvola"

                    ' Taps/valves and pressure taps need no dialog. The object is cloned before
                    ' its type is set, so an object copied from another row is not changed in
                    ' place.
                    Dim conc As cl_concentrata = CType(CType(GridPerdite(e.RowIndex, 5).Tag, cl_concentrata).Clone, cl_concentrata)
                    conc.tipo = cl_concentrata.E_Tipo.rubinetto
                    GridPerdite(e.RowIndex, 5).Tag = conc
                    GridPerdite(e.RowIndex, 3).CellValue = conc.k

                Case "Presa di pressione"
                    Dim conc As cl_concentrata = CType(CType(GridPerdite(e.RowIndex, 5).Tag, cl_concentrata).Clone, cl_concentrata)
                    conc.tipo = cl_concentrata.E_Tipo.presa
                    GridPerdite(e.RowIndex, 5).Tag = conc
                    GridPerdite(e.RowIndex, 3).CellValue = conc.k

                Case "Restringimento di sezione"
                    Dim conc As cl_concentrata = CType(GridPerdite(e.RowIndex, 5).Tag, cl_concentrata)
                    sceltaConc = New frmDettagioConcentrata(frmDettagioConcentrata.E_Tipo.e_riduzione, conc)
                    If sceltaConc.ShowDialog = DialogResult.OK Then
                        conc = sceltaConc.Concentrata
                        GridPerdite(e.RowIndex, 5).Tag = conc
                        GridPerdite(e.RowIndex, 3).CellValue = conc.k
                    End If
            End Select
        End If
        Return True
    End Function
    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        GridPerdite.RowCount += 1
        ' The new row has no Tag until its Imposta button is pressed, so OK skips it until then.
        PopolaRiga(GridPerdite.RowCount)
    End Sub
    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        ' Start and end index are the same, so only the row holding the current cell is removed,
        ' together with its tagged object.
        GridPerdite.Rows.RemoveRange(GridPerdite.CurrentCell.RowIndex, GridPerdite.CurrentCell.RowIndex)
    End Sub

    Private Function test(ByVal a As cl_concentrata) As cl_concentrata

        a = New cl_concentrata()
        Return a
    End Function
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Validation runs before Clear, so a bad count leaves the collection unchanged. For
        ' example, a tagged row 3 with "abc" in column 1 shows the message for row 3 and exits.
        For i As Integer = 1 To GridPerdite.RowCount
            If GridPerdite(i, 5).Tag IsNot Nothing AndAlso Not IsNumeric(GridPerdite(i, 1).CellValue) Then
                MsgBox("Numero elementi non valido alla riga " & i)
                Exit Sub
            End If
        Next
        concentrate.Clear()

        ' Only rows with a Tag are kept, in grid order. Each object receives the count typed in
        ' its Numero cell.
        For i As Integer = 1 To GridPerdite.RowCount
            If GridPerdite(i, 5).Tag IsNot Nothing Then
                Dim conc As cl_concentrata = CType(GridPerdite(i, 5).Tag, cl_concentrata)
                conc.numero = GridPerdite(i, 1).CellValue
                concentrate.Add(conc)
            End If
        Next

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPerditeConcentrate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Codes 46 and 44 are the period and the comma. Either one is replaced with the program's
        ' decimal separator, so both keys type the same character.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub

    Private Sub GridPerdite_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles GridPerdite.CurrentCellCloseDropDown
        ' Commits the combo choice as soon as the dropdown closes, so the button handler reads the
        ' newly selected type from CellValue.
        GridPerdite.CurrentCell.ConfirmChanges(True)


    End Sub
End Class
End Namespace
