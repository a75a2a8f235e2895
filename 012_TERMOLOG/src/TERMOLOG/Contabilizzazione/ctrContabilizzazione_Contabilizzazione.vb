' Provides an editing panel for involuntary-consumption and distribution-loss data of the
' buildings held in the shared ilCondo object. The panel works in one of two layouts, chosen by
' ilCondo.NuovaNorma. When it is set, it shows gridFabbisogniEdificio2018 with a Prospetto 7 type
' per building, gridPerdite with losses per building, and gridPerditeGenerali with losses per
' service. When it is not set, it shows gridFabbisogniEdificio with Qh,id,cli, fd,cli and Pd,cli.
' The constructor calls initForm, which builds headers, widths and tooltips only. New_Load must
' then run Mostra to copy building data into the grids and clear pModificato. The edit handlers
' set pModificato, and Registra writes the grid values back into ilCondo and raises Registrato.
Imports System.Collections.Specialized
Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Contabilizzazione
Public Class ctrContabilizzazione_Contabilizzazione

#Region "Eventi"
    ''' <summary>
    ''' Raised by Registra after the grid values have been written back into ilCondo, with the fixed
    ''' identifier "CONTAB_CONTAB".
    ''' </summary>
    Public Event Registrato(ByVal guid As String)
#End Region

#Region "Variabili"
    ''' <summary>
    ''' Unsaved-edit flag exposed through Modificato. The edit handlers set it, and Mostra and
    ''' Registra clear it.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' Prospetto 7 descriptions, indexed from 0. Mostra fills it once, and the Tag of column 4 in
    ''' gridFabbisogniEdificio2018 holds an index into it.
    ''' </summary>
    Private listaProspetto7 As New StringCollection
    ''' <summary>
    ''' Column of gridFabbisogniEdificio2018 that gets the green frame and receives activation
    ''' redirected from columns 1 and 5. A value of 0 turns both behaviours off.
    ''' </summary>
    Private pColonnaValida As Int32 = 2

#End Region

    Public ReadOnly Property Modificato() As Boolean
        Get
            Return pModificato
        End Get
    End Property
#Region "Creator"
    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub
#End Region

#Region "Evento"

    Private Sub gridFabbisogniEdificio2018_CellButtonClicked(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellButtonClickedEventArgs) Handles gridFabbisogniEdificio2018.CellButtonClicked
        ' Reopens the Prospetto 7 dialog on the row's current index and copies the choice back
        ' only when the dialog is confirmed with OK.
        On Error Resume Next
        Dim i As Integer = e.RowIndex
        Dim s As New frmProspetto7
        ' The dialog starts from the index already stored in the Tag of column 4.
        s.Indice = gridFabbisogniEdificio2018(i, 4).Tag
        If s.ShowDialog() = Windows.Forms.DialogResult.OK Then
            gridFabbisogniEdificio2018(i, 4).Tag = s.Indice
            ' The displayed text is looked up in listaProspetto7 by the returned index, so the
            ' list must already have been filled by Mostra.
            gridFabbisogniEdificio2018(i, 4).Text = listaProspetto7(s.Indice)
            gridFabbisogniEdificio2018(i, 5).Text = s.fhinvtab.ToString
            pModificato = True
        End If
        ' The dialog is disposed whatever result it returned.
        s.Dispose()
    End Sub

    Private Sub gridFabbisogniEdificio2018_DrawCellFrameAppearance(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridDrawCellBackgroundEventArgs) Handles gridFabbisogniEdificio2018.DrawCellFrameAppearance
        ' Replaces the default frame of data cells in column pColonnaValida with a 2-pixel green
        ' border drawn just inside the cell.
        On Error Resume Next
        If pColonnaValida = 0 Then Return
        Dim iRigaCorrente As Int32 = e.Style.CellIdentity.RowIndex
        Dim iColonnaCorrente As Int32 = e.Style.CellIdentity.ColIndex

        If iColonnaCorrente <> pColonnaValida Then Return
        ' Row 0 is the header row, so header cells keep their default frame.
        If iRigaCorrente > 0 AndAlso iColonnaCorrente > 0 Then
            Dim b As System.Drawing.Brush
            With e.Graphics
                b = New SolidBrush(Color.Green)

                Dim r As Drawing.Rectangle = e.TargetBounds
                ' Shrinks the cell by 1 pixel on each side. For bounds X=10, Y=20, W=100, H=20
                ' this gives 11,21,98,18. The strips are then top 11,21,98x2; left 11,21,2x18;
                ' right 107,21,2x18; bottom 11,37,98x2.
                r.Inflate(-1, -1)

                Dim r2() As Rectangle = {New Rectangle(r.X, r.Y, r.Width, 2), _
                                         New Rectangle(r.X, r.Y, 2, r.Height), _
                                         New Rectangle(r.Right - 2, r.Y, 2, r.Height), _
                                         New Rectangle(r.X, r.Bottom - 2, r.Width, 2)}
                .FillRectangles(b, r2)
                b.Dispose()
            End With
            ' Cancelling stops the grid from drawing its own frame over the green border.
            e.Cancel = True
        End If
    End Sub

    Private Sub gridFabbisogniEdificio2018_CurrentCellActivating(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridFabbisogniEdificio2018.CurrentCellActivating
        ' When the user activates column 1 (building name) or column 5 (f*H,inv,tab), activation
        ' is moved to column pColonnaValida. Columns 2 to 4 activate normally.
        If pColonnaValida = 0 Then Return
        If e.ColIndex = 1 Or e.ColIndex = 5 Then
            e.ColIndex = pColonnaValida
        End If
    End Sub

    Private Sub gridFabbisogniEdificio_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridFabbisogniEdificio.CurrentCellEditingComplete, _
                                                                                                                               gridPerdite.CurrentCellEditingComplete, _
                                                                                                                               gridPerditeGenerali.CurrentCellEditingComplete, _
                                                                                                                               gridFabbisogniEdificio2018.CurrentCellEditingComplete
        ' One shared handler for all four grids, so any completed cell edit marks the panel as
        ' modified.
        pModificato = True
    End Sub

    Private Sub gridFabbisogniEdificio2018_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles gridFabbisogniEdificio2018.CurrentCellCloseDropDown
        ' Runs when the Prospetto 7 combo in column 4 closes. Only a confirmed selection (Done)
        ' updates the row.
        On Error Resume Next
        If e.PopupCloseType = Syncfusion.Windows.Forms.PopupCloseType.Done Then
            Dim I As Int32 = gridFabbisogniEdificio2018.CurrentCell.RowIndex

            ' Turns the chosen text back into its list index for the Tag. StringCollection.IndexOf
            ' returns -1 for text not in the list, and that value is then stored.
            gridFabbisogniEdificio2018(I, 4).Tag = listaProspetto7.IndexOf(gridFabbisogniEdificio2018.CurrentCell.Renderer.ControlText)
            ' Column 5 is refreshed from the new index, so it always shows the tabular fraction
            ' for the type stored in the Tag.
            gridFabbisogniEdificio2018(I, 5).Text = CStr(Edificio.GetFxInvTab(gridFabbisogniEdificio2018(I, 4).Tag))
            pModificato = True
        End If
    End Sub

    Private Sub gridFabbisogniEdificio2018_CheckBoxClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridFabbisogniEdificio2018.CheckBoxClick
        ' Handles clicks on the "Semplificato" checkbox in column 3 by toggling it manually and
        ' switching column 4 between a combo and a static placeholder.
        On Error Resume Next
        If e.ColIndex = 3 Then
            'commuto il check
            If gridFabbisogniEdificio2018(e.RowIndex, e.ColIndex).CellValue Then
                gridFabbisogniEdificio2018(e.RowIndex, e.ColIndex).CellValue = False
            Else
                gridFabbisogniEdificio2018(e.RowIndex, e.ColIndex).CellValue = True
            End If

            ' Checking the box resets the row to the first Prospetto 7 entry (index 0) and its
            ' tabular fraction. Unchecking turns columns 4 and 5 into static "-" cells.
            If CBool(gridFabbisogniEdificio2018(e.RowIndex, e.ColIndex).CellValue) Then
                MettiCombo(e.RowIndex)
                gridFabbisogniEdificio2018(e.RowIndex, 4).Text = listaProspetto7(0)
                gridFabbisogniEdificio2018(e.RowIndex, 4).Tag = 0
                gridFabbisogniEdificio2018(e.RowIndex, 5).Text = CStr(Edificio.GetFxInvTab(0))
            Else
                MettiNiente(e.RowIndex)
            End If
            pModificato = True
            e.Cancel = True
        End If
    End Sub

    Private Sub gridFabbisogniEdificio_CellButtonClicked(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellButtonClickedEventArgs) Handles gridFabbisogniEdificio.CellButtonClicked
        ' The push button in gridFabbisogniEdificio opens the Prospetto101 dialog and, on OK,
        ' writes its Valore into both the Text and Description of the clicked cell.
        On Error Resume Next

        Using frmF2 As New frmContabilizzazione_Prospetto101
            If frmF2.ShowDialog = Windows.Forms.DialogResult.OK Then
                gridFabbisogniEdificio(e.RowIndex, e.ColIndex).Text = frmF2.Valore
                gridFabbisogniEdificio(e.RowIndex, e.ColIndex).Description = frmF2.Valore
            End If
        End Using

        ' Set even when the dialog is cancelled, so opening the dialog alone marks the panel as
        ' modified.
        pModificato = True
    End Sub

    Private Sub gridFabbisogniEdificio_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridFabbisogniEdificio.CurrentCellKeyPress, _
                                                                                                                                            gridPerdite.CurrentCellKeyPress, _
                                                                                                                                            gridFabbisogniEdificio2018.CurrentCellKeyPress, _
                                                                                                                                            gridPerditeGenerali.CurrentCellKeyPress
        'se preme un punto forza si mette una virgola e la gestisce come separatore decimale
        On Error Resume Next
        ' When the key is '.' or ',' and differs from the program's decimal separator, the key is
        ' swallowed and Sep_Dec is appended instead. With Sep_Dec "," and a '.' typed into "12",
        ' the text becomes "12,". Typing the matching separator falls through unchanged.
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            'verifico che il carattere separatore decimale locale sia la virgola
            If Not (Asc(e.KeyChar.ToString) = Asc(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec))) Then
                pModificato = True
                e.Handled = True
                ' The separator is always appended at the end of the editing text, not at the
                ' caret, and the caret is then moved to the end.
                With CType(sender.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                    .ControlText = .ControlText & TERMOLOG.Strumenti.Programma.Sep_Dec
                    .TextBox.SelectionStart = .TextBox.TextLength
                    .TextBox.SelectionLength = 1
                End With
            End If
        End If

        ' Any key press in any of the four grids marks the panel as modified.
        pModificato = True
    End Sub

    Private Sub chkDttagliato_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSemplificato.CheckedChanged
        ' Reapplies column visibility for the simplified or detailed layout of
        ' gridFabbisogniEdificio through the parameterless SettaGriglia.
        SettaGriglia()
        pModificato = True
    End Sub

#End Region

#Region "Proprietà"
    Private Sub initForm()
        ' Sets static layout only, meaning headers, widths, tooltips and cell behaviour. Building
        ' values are filled later by Mostra.
        On Error Resume Next

        TERMOLOG.Strumenti.Griglia.initGriglia(gridFabbisogniEdificio, BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        gridFabbisogniEdificio.Properties.RowHeaders = False

        gridFabbisogniEdificio(0, 1).Text = "-"

        gridFabbisogniEdificio(0, 1).Text = "Edificio"
        gridFabbisogniEdificio(0, 2).Text = "Qh,id,cli [kWh]"
        gridFabbisogniEdificio(0, 3).Text = "fd,cli"
        gridFabbisogniEdificio(0, 4).Text = "Pd,cli [kWh]"
        gridFabbisogniEdificio(0, 5).Text = "..."

        ' Five data columns: name, Qh,id,cli, fd,cli, Pd,cli and a fifth column headed "...".
        gridFabbisogniEdificio.ColCount = 5
        gridFabbisogniEdificio.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridFabbisogniEdificio.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridFabbisogniEdificio.ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        'se ci sono edifici popolo la griglia
        If Not ilCondo Is Nothing Then
            gridFabbisogniEdificio.RowCount = ilCondo.Edifici.Count
        End If

        gridFabbisogniEdificio.ColStyles(1).CellTipText = "Nome dell'edificio"
        gridFabbisogniEdificio.ColStyles(2).CellTipText = "Fabbisogno di energia utile ideale"
        gridFabbisogniEdificio.ColStyles(3).CellTipText = "Coefficiente di ripartizione delle spese"
        gridFabbisogniEdificio.ColStyles(4).CellTipText = "Perdite teoriche annue della rete di distribuzione"
        gridFabbisogniEdificio.ColStyles(5).CellTipText = "Prospetto 10 della UNI10200:2013"

        gridFabbisogniEdificio.ColWidths(1) = 90
        gridFabbisogniEdificio.ColWidths(2) = 100
        gridFabbisogniEdificio.ColWidths(3) = 50
        gridFabbisogniEdificio.ColWidths(4) = 90
        gridFabbisogniEdificio.ColWidths(5) = 90

        ' The grid width is the sum of columns 1 to 5 plus 1. With the widths above,
        ' 90+100+50+90+90 = 420, so Width becomes 421. Column 0 is not counted because row headers
        ' are off.
        Dim Ret As Single
        Dim iCol As Integer
        For iCol = 1 To gridFabbisogniEdificio.ColCount
            Ret += gridFabbisogniEdificio.ColWidths(iCol)
        Next
        gridFabbisogniEdificio.Width = Ret + 1

        TERMOLOG.Strumenti.Griglia.initGriglia(gridFabbisogniEdificio2018, BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        gridFabbisogniEdificio2018.Properties.RowHeaders = False

        gridFabbisogniEdificio2018(0, 1).Text = "-"

        gridFabbisogniEdificio2018(0, 1).Text = "Edificio"
        gridFabbisogniEdificio2018(0, 2).Text = "QX,sys,out [kWh]"
        gridFabbisogniEdificio2018(0, 3).Text = "Semplificato"
        gridFabbisogniEdificio2018(0, 4).Text = "Prospetto 7"
        gridFabbisogniEdificio2018(0, 5).Text = "f*H,inv,tab"


        ' Columns are name, QX,sys,out, checkbox, Prospetto 7 type and f*H,inv,tab. Column 4 gets
        ' no width here because Mostra computes it from the space left.
        gridFabbisogniEdificio2018.ColCount = 5
        gridFabbisogniEdificio2018.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridFabbisogniEdificio2018.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        gridFabbisogniEdificio2018.ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridFabbisogniEdificio2018.ColStyles(5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        gridFabbisogniEdificio2018.ColStyles(1).CellTipText = "Nome dell'edificio"
        gridFabbisogniEdificio2018.ColStyles(2).CellTipText = "Fabbisogno ideale dell'edificio"
        gridFabbisogniEdificio2018.ColStyles(3).CellTipText = "L'edificio ricade nelle tipologie previste dal prospetto 7 della UNI 10200:2018"
        gridFabbisogniEdificio2018.ColStyles(4).CellTipText = "Tipologia di edificio secondo il prospetto 7"
        gridFabbisogniEdificio2018.ColStyles(5).CellTipText = "Frazione del consumo involontario tabellare"


        gridFabbisogniEdificio2018.ColWidths(1) = 120
        gridFabbisogniEdificio2018.ColWidths(2) = 120
        gridFabbisogniEdificio2018.ColWidths(3) = 80
        gridFabbisogniEdificio2018.ColWidths(5) = 80

        ' Registers the custom combo cell type on this grid so that MettiCombo can later assign it
        ' to column 4 cells by name.
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(gridFabbisogniEdificio2018, Syncfusion.GridHelperClasses.CustomCellTypes.ComboBoxCell)

        TERMOLOG.Strumenti.Griglia.initGriglia(gridPerditeGenerali, BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        gridPerditeGenerali.Properties.RowHeaders = False

        gridPerditeGenerali(0, 1).Text = "-"

        gridPerditeGenerali(0, 1).Text = "Servizio"
        gridPerditeGenerali(0, 2).Text = "QX,dp,ls [kWh]"
        gridPerditeGenerali(0, 3).Text = "QX,dc,ls [kWh]"
        gridPerditeGenerali(0, 4).Text = "QX,s,ls [kWh]"

        ' Four service rows, labelled H, W, C and V below in that order. Mostra and Registra rely
        ' on this row order.
        gridPerditeGenerali.ColCount = 4
        gridPerditeGenerali.RowCount = 4

        gridPerditeGenerali.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridPerditeGenerali.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        gridPerditeGenerali.ColStyles(4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        gridPerditeGenerali.ColStyles(1).CellTipText = "Servizio"
        gridPerditeGenerali.ColStyles(2).CellTipText = "Perdite della distribuzione primaria"
        gridPerditeGenerali.ColStyles(3).CellTipText = "Perdite della distribuzione comune"
        gridPerditeGenerali.ColStyles(4).CellTipText = "Perdite di accumulo"

        gridPerditeGenerali.ColWidths(1) = 120
        gridPerditeGenerali.ColWidths(2) = 120
        gridPerditeGenerali.ColWidths(3) = 120
        gridPerditeGenerali.ColWidths(4) = 120

        gridPerditeGenerali(1, 1).Text = "Servizio H"
        gridPerditeGenerali(2, 1).Text = "Servizio W"
        gridPerditeGenerali(3, 1).Text = "Servizio C"
        gridPerditeGenerali(4, 1).Text = "Servizio V"

        'Perdite a livello di singolo edificio
        TERMOLOG.Strumenti.Griglia.initGriglia(gridPerdite, BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        gridPerdite.Properties.RowHeaders = False

        gridPerdite(0, 1).Text = "-"

        gridPerdite(0, 1).Text = "Edificio"
        gridPerdite(0, 2).Text = "QH,di,ls [kWh]"
        gridPerdite(0, 3).Text = "QH,de,ls [kWh]"
        gridPerdite(0, 4).Text = "QW,di,ls [kWh]"
        gridPerdite(0, 5).Text = "QW,de,ls [kWh]"
        gridPerdite(0, 6).Text = "QC,di,ls [kWh]"
        gridPerdite(0, 7).Text = "QC,de,ls [kWh]"
        gridPerdite(0, 8).Text = "QV,ie,ls [kWh]"
        gridPerdite(0, 9).Text = "QV,de,ls [kWh]"

        ' Two loss columns (di/ie and de) for each of the services H, W, C and V, in columns 2 to
        ' 9. Rows are added per building in Mostra.
        gridPerdite.ColCount = 9
        gridPerdite.RowCount = 0

        gridPerdite.ColWidths(1) = 120
        Dim i As Integer
        ' Every loss column gets the same centred alignment and a width of 100.
        For i = 2 To 9
            gridPerdite.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            gridPerdite.ColWidths(i) = 100
        Next i

        gridPerdite.ColStyles(1).CellTipText = "Nome dell'edificio"
        gridPerdite.ColStyles(2).CellTipText = "Perdite della distribuzione interna al fabbricato, servizio di riscaldamento"
        gridPerdite.ColStyles(3).CellTipText = "Perdite della distribuzione esterna al fabbricato, servizio di riscaldamento"
        gridPerdite.ColStyles(4).CellTipText = "Perdite della distribuzione interna al fabbricato, servizio di acqua calda sanitaria"
        gridPerdite.ColStyles(5).CellTipText = "Perdite della distribuzione esterna al fabbricato, servizio di acqua calda sanitaria"
        gridPerdite.ColStyles(6).CellTipText = "Perdite della distribuzione interna al fabbricato, servizio di raffrescamento"
        gridPerdite.ColStyles(7).CellTipText = "Perdite della distribuzione esterna al fabbricato, servizio di raffrescamento"
        gridPerdite.ColStyles(8).CellTipText = "Perdite della distribuzione interna al fabbricato, servizio di ventilazione"
        gridPerdite.ColStyles(9).CellTipText = "Perdite della distribuzione esterna al fabbricato, servizio di ventilazione"

        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelEdificio, True, False, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelPerditeGenerali, True, False, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelPerditeEdifici, True, False, True)

        ' Cells of all four grids enter edit mode only on double click.
        gridFabbisogniEdificio.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.DblClickOnCell
        gridPerdite.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.DblClickOnCell
        gridFabbisogniEdificio2018.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.DblClickOnCell
        gridPerditeGenerali.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.DblClickOnCell

        PictureBox1.Visible = False

        ' Applies the shared row height, Enter-key and wrap settings to each grid.
        SettaGriglia(gridFabbisogniEdificio)
        SettaGriglia(gridFabbisogniEdificio2018)
        SettaGriglia(gridPerdite)
        SettaGriglia(gridPerditeGenerali)
    End Sub

    Sub SettaGriglia(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl)
        ' Applies common behaviour to a grid. The Enter-key direction and wrap behaviour are set
        ' by casting numeric values to their enum types.
        On Error Resume Next
        griglia.DefaultRowHeight = 20
        griglia.EnterKeyBehavior = CType(3, Syncfusion.Windows.Forms.Grid.GridDirectionType)
        griglia.Model.Options.WrapCellBehavior = CType(2, Syncfusion.Windows.Forms.Grid.GridWrapCellBehavior)
        ' Turns off list-box style row selection in the grid.
        griglia.ListBoxSelectionMode = SelectionMode.None
    End Sub

#End Region

    Public Sub New_Load()
        ' Entry point that loads the current ilCondo data into the panel. It must be called after
        ' construction and before the user edits.
        Mostra()
    End Sub
    Private Sub Mostra()
        ' Copies the data of ilCondo into whichever layout NuovaNorma selects, shows only that
        ' layout, and then sizes and positions the controls.
        On Error Resume Next
        Me.Label4.Visible = ilCondo.NuovaNorma
        Me.gridFabbisogniEdificio.Visible = Not ilCondo.NuovaNorma
        Me.gridFabbisogniEdificio2018.Visible = ilCondo.NuovaNorma
        Me.ExpandablePanelPerditeEdifici.Visible = ilCondo.NuovaNorma
        Me.ExpandablePanelPerditeGenerali.Visible = ilCondo.NuovaNorma

        ' The panel title gets the suffix " servizio H" only in the older layout.
        Me.ExpandablePanelEdificio.TitleText = "Consumo involontario" & IIf(ilCondo.NuovaNorma, "", " servizio H")

        ' All three per-building grids are sized to the building count even though only one layout
        ' is visible. Grid row i+1 holds Edifici(i) because row 0 is the header.
        Me.gridFabbisogniEdificio.RowCount = ilCondo.Edifici.Count
        Me.gridFabbisogniEdificio2018.RowCount = ilCondo.Edifici.Count
        Me.gridPerdite.RowCount = ilCondo.Edifici.Count

        If ilCondo.NuovaNorma Then
            Me.chkSemplificato.Visible = False
            'Popolo la lista dei dati del prospetto 7
            If listaProspetto7.Count = 0 Then
                For i As Int32 = 0 To 16
                    listaProspetto7.Add(Edificio.GetDescFxInvTab(i))
                Next
            End If
            ' Qclisysout of each building is recomputed as the sum of Qh_ui_cli over its
            ' apartments, replacing any stored value before it is shown in column 2.
            For ii As Int32 = 0 To ilCondo.Edifici.Count - 1
                ilCondo.Edifici(ii).Qclisysout = 0
                For Each appa In ilCondo.Edifici(ii).Appartamenti
                    ilCondo.Edifici(ii).Qclisysout += appa.Qh_ui_cli
                Next

            Next

            For i As Int32 = 0 To ilCondo.Edifici.Count - 1
                gridFabbisogniEdificio2018(i + 1, 1).Text = ilCondo.Edifici(i).Nome
                gridFabbisogniEdificio2018(i + 1, 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static


                gridFabbisogniEdificio2018(i + 1, 2).Text = ilCondo.Edifici(i).Qclisysout.ToString("N2")

                ' Column 3 is a boolean checkbox initialised from EdificioCadeNelProspetto7.
                gridFabbisogniEdificio2018(i + 1, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.CheckBox
                gridFabbisogniEdificio2018(i + 1, 3).CellValueType = GetType(Boolean)
                gridFabbisogniEdificio2018(i + 1, 3).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("true", "false", "false", True)
                gridFabbisogniEdificio2018(i + 1, 3).CellValue = ilCondo.Edifici(i).EdificioCadeNelProspetto7
                gridFabbisogniEdificio2018(i + 1, 3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

                ' Buildings in Prospetto 7 get a combo showing their stored type. The index is
                ' kept in the Tag and column 5 shows GetFxInvTab for that index. Other buildings
                ' get "-" placeholders.
                If ilCondo.Edifici(i).EdificioCadeNelProspetto7 Then
                    MettiCombo(i + 1)
                    gridFabbisogniEdificio2018(i + 1, 4).Text = listaProspetto7(ilCondo.Edifici(i).prospetto7)
                    gridFabbisogniEdificio2018(i + 1, 4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                    gridFabbisogniEdificio2018(i + 1, 4).Tag = ilCondo.Edifici(i).prospetto7
                    gridFabbisogniEdificio2018(i + 1, 4).Trimming = StringTrimming.EllipsisCharacter
                    gridFabbisogniEdificio2018(i + 1, 4).WrapText = False
                    gridFabbisogniEdificio2018(i + 1, 5).Text = CStr(Edificio.GetFxInvTab(ilCondo.Edifici(i).prospetto7))
                Else
                    MettiNiente(i + 1)
                End If

                gridPerdite(i + 1, 1).Text = ilCondo.Edifici(i).Nome
                gridPerdite(i + 1, 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                ' Losses are stored as strings formatted with "N2". Registra turns them back into
                ' numbers with CDbl.
                gridPerdite(i + 1, 2).CellValue = ilCondo.Edifici(i).Qclidils.ToString("N2")
                gridPerdite(i + 1, 3).CellValue = ilCondo.Edifici(i).Qclidels.ToString("N2")
                gridPerdite(i + 1, 4).CellValue = ilCondo.Edifici(i).Qacsdils.ToString("N2")
                gridPerdite(i + 1, 5).CellValue = ilCondo.Edifici(i).Qacsdels.ToString("N2")
                gridPerdite(i + 1, 6).CellValue = ilCondo.Edifici(i).Qcledils.ToString("N2")
                gridPerdite(i + 1, 7).CellValue = ilCondo.Edifici(i).Qcledels.ToString("N2")
                gridPerdite(i + 1, 8).CellValue = ilCondo.Edifici(i).Qvedils.ToString("N2")
                gridPerdite(i + 1, 9).CellValue = ilCondo.Edifici(i).Qvedels.ToString("N2")
            Next i
            ' The QX,sys,out column is hidden in this layout, although Registra still reads it
            ' back.
            gridFabbisogniEdificio2018.HideCols(2) = True
            ' Rows 1 to 3 of gridPerditeGenerali take the primary, common and storage losses of
            ' services H, W and C in that order.
            gridPerditeGenerali(1, 2).CellValue = ilCondo.Contabilizzazione.Contabilizzazione.qclidpls
            gridPerditeGenerali(1, 3).CellValue = ilCondo.Contabilizzazione.Contabilizzazione.qclidcls
            gridPerditeGenerali(1, 4).CellValue = ilCondo.Contabilizzazione.Contabilizzazione.qclisls

            gridPerditeGenerali(2, 2).CellValue = ilCondo.Contabilizzazione.Contabilizzazione.qacsdpls
            gridPerditeGenerali(2, 3).CellValue = ilCondo.Contabilizzazione.Contabilizzazione.qacsdcls
            gridPerditeGenerali(2, 4).CellValue = ilCondo.Contabilizzazione.Contabilizzazione.qacssls

            gridPerditeGenerali(3, 2).CellValue = ilCondo.Contabilizzazione.Contabilizzazione.qcledpls
            gridPerditeGenerali(3, 3).CellValue = ilCondo.Contabilizzazione.Contabilizzazione.qcledcls
            gridPerditeGenerali(3, 4).CellValue = ilCondo.Contabilizzazione.Contabilizzazione.qclesls

            ' Each service row, and below it each pair of per-building loss columns, is hidden
            ' when that service is not enabled in DatiGenerali.
            gridPerditeGenerali.HideRows(1) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioH
            gridPerditeGenerali.HideRows(2) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioW
            gridPerditeGenerali.HideRows(3) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioC
            gridPerditeGenerali.HideRows(4) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioV

            gridPerdite.HideCols(2) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioH
            gridPerdite.HideCols(3) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioH
            gridPerdite.HideCols(4) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioW
            gridPerdite.HideCols(5) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioW
            gridPerdite.HideCols(6) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioC
            gridPerdite.HideCols(7) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioC
            gridPerdite.HideCols(8) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioV
            gridPerdite.HideCols(9) = Not ilCondo.Contabilizzazione.DatiGenerali.ServizioV


            ' The loss grid is as wide as the total of its columns 1 to 9.
            gridPerdite.Width = gridPerdite.ColWidths.GetTotal(1, gridPerdite.ColCount)
            ' Column 4 takes whatever remains of an 800-pixel width after the scrollbar, 1 pixel,
            ' columns 0 to 3 and column 5. For example, with a 17-pixel scrollbar, columns 0 to 3
            ' totalling 320 and column 5 at 80, column 4 gets 800-17-1-320-80 = 382.
            gridFabbisogniEdificio2018.ColWidths(4) = 800 - SystemInformation.VerticalScrollBarWidth - 1 - gridFabbisogniEdificio2018.ColWidths.GetTotal(0, 3) - (gridFabbisogniEdificio2018.ColWidths(5))

            PictureBox1.Left = gridFabbisogniEdificio2018.Left + gridFabbisogniEdificio2018.Width + 10

        Else
            Me.chkSemplificato.Visible = True
            ' Setting Checked can raise CheckedChanged, which sets pModificato. The reset after
            ' the branch clears that again.
            chkSemplificato.Checked = ilCondo.Contabilizzazione.Contabilizzazione.InvolontarioSemplificato

            For i As Int32 = 0 To ilCondo.Edifici.Count - 1
                gridFabbisogniEdificio(i + 1, 1).Text = ilCondo.Edifici(i).Nome
                gridFabbisogniEdificio(i + 1, 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                gridFabbisogniEdificio(i + 1, 2).Text = ilCondo.Edifici(i).Qh_id_cli.ToString("N2")
                gridFabbisogniEdificio(i + 1, 3).Text = ilCondo.Edifici(i).fd_cli.ToString("N2")
                gridFabbisogniEdificio(i + 1, 3).Description = gridFabbisogniEdificio(i + 1, 3).Text
                gridFabbisogniEdificio(i + 1, 4).Text = ilCondo.Edifici(i).Pd_cli.ToString("N2")
                ' Pd,cli is a plain text box, while fd,cli in column 3 becomes a push button that
                ' opens the Prospetto101 dialog.
                gridFabbisogniEdificio(i + 1, 4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
                gridFabbisogniEdificio(i + 1, 3).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.PushButton

            Next i
            PictureBox1.Left = gridFabbisogniEdificio.Left + gridFabbisogniEdificio.Width + 10

        End If

        ' Applies the simplified or detailed column visibility after the data has been loaded.
        Me.SettaGriglia()
        ' Cleared last so that events raised while loading do not leave the panel flagged as
        ' modified.
        Me.pModificato = False


        TERMOLOG.Strumenti.Griglia.SettaHGriglia(Me.gridFabbisogniEdificio, True, -1)
        ' The checkbox is placed 5 pixels below the grid after SettaHGriglia has adjusted the
        ' grid's height.
        Me.chkSemplificato.Top = Me.gridFabbisogniEdificio.Top + Me.gridFabbisogniEdificio.Height + 5
        TERMOLOG.Strumenti.Griglia.SettaHGriglia(Me.gridFabbisogniEdificio2018, True, -1)
        TERMOLOG.Strumenti.Griglia.SettaHGriglia(Me.gridPerdite, True, -1)
        TERMOLOG.Strumenti.Griglia.SettaHGriglia(Me.gridPerditeGenerali, True, -1)
        ' The picture is placed 10 pixels below the general-loss grid once that grid's height is
        ' final.
        PictureBox2.Top = gridPerditeGenerali.Top + gridPerditeGenerali.Height + 10
    End Sub

    Private Sub MettiNiente(ByVal i As Int32)
        ' Turns columns 4 and 5 of row i into static "-" cells, so a building outside Prospetto 7
        ' has no type to choose and no fraction shown.
        gridFabbisogniEdificio2018(i, 4).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        gridFabbisogniEdificio2018(i, 4).Text = "-"
        gridFabbisogniEdificio2018(i, 4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        gridFabbisogniEdificio2018(i, 5).Text = "-"
        gridFabbisogniEdificio2018(i, 5).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
    End Sub
    Private Sub MettiCombo(ByVal i As Int32)
        ' Makes column 4 of row i a left-aligned combo cell using the type registered in initForm.
        ' Callers set its text and Tag afterwards.
        On Error Resume Next
        gridFabbisogniEdificio2018(i, 4).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.ComboBoxCell.ToString
        gridFabbisogniEdificio2018(i, 4).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
    End Sub

    Public Function Registra() As Boolean
        ' Writes the grid values of the active layout back into ilCondo, clears pModificato and
        ' raises Registrato. It returns False only when Controlla reports a failure.
        On Error Resume Next
        If Not Controlla() Then Return False
        If ilCondo.NuovaNorma Then
            For i As Int32 = 0 To ilCondo.Edifici.Count - 1
                ' Column 2 holds Qclisysout as "N2" text and is assigned through implicit
                ' conversion.
                ilCondo.Edifici(i).Qclisysout = gridFabbisogniEdificio2018(i + 1, 2).Text
                ilCondo.Edifici(i).EdificioCadeNelProspetto7 = CBool(gridFabbisogniEdificio2018(i + 1, 3).CellValue)
                ' The Tag of column 4 holds the Prospetto 7 index set by Mostra, the dialog, the
                ' combo or the checkbox handler.
                ilCondo.Edifici(i).prospetto7 = gridFabbisogniEdificio2018(i + 1, 4).Tag

                ' Columns 2, 4, 6 and 8 hold the di/ie losses of H, W, C and V, and columns 3, 5,
                ' 7 and 9 hold the de losses.
                ilCondo.Edifici(i).Qclidils = CDbl(gridPerdite(i + 1, 2).CellValue)
                ilCondo.Edifici(i).Qacsdils = CDbl(gridPerdite(i + 1, 4).CellValue)
                ilCondo.Edifici(i).Qcledils = CDbl(gridPerdite(i + 1, 6).CellValue)
                ilCondo.Edifici(i).Qvedils = CDbl(gridPerdite(i + 1, 8).CellValue)

                ilCondo.Edifici(i).Qclidels = CDbl(gridPerdite(i + 1, 3).CellValue)
                ilCondo.Edifici(i).Qacsdels = CDbl(gridPerdite(i + 1, 5).CellValue)
                ilCondo.Edifici(i).Qcledels = CDbl(gridPerdite(i + 1, 7).CellValue)
                ilCondo.Edifici(i).Qvedels = CDbl(gridPerdite(i + 1, 9).CellValue)
            Next
            ' Reads back rows 1 to 3 of gridPerditeGenerali in the same order Mostra filled them.
            ilCondo.Contabilizzazione.Contabilizzazione.qclidpls = CDbl(gridPerditeGenerali(1, 2).CellValue)
            ilCondo.Contabilizzazione.Contabilizzazione.qclidcls = CDbl(gridPerditeGenerali(1, 3).CellValue)
            ilCondo.Contabilizzazione.Contabilizzazione.qclisls = CDbl(gridPerditeGenerali(1, 4).CellValue)

            ilCondo.Contabilizzazione.Contabilizzazione.qacsdpls = CDbl(gridPerditeGenerali(2, 2).CellValue)
            ilCondo.Contabilizzazione.Contabilizzazione.qacsdcls = CDbl(gridPerditeGenerali(2, 3).CellValue)
            ilCondo.Contabilizzazione.Contabilizzazione.qacssls = CDbl(gridPerditeGenerali(2, 4).CellValue)

            ilCondo.Contabilizzazione.Contabilizzazione.qcledpls = CDbl(gridPerditeGenerali(3, 2).CellValue)
            ilCondo.Contabilizzazione.Contabilizzazione.qcledcls = CDbl(gridPerditeGenerali(3, 3).CellValue)
            ilCondo.Contabilizzazione.Contabilizzazione.qclesls = CDbl(gridPerditeGenerali(3, 4).CellValue)
        Else
            For i As Int32 = 0 To ilCondo.Edifici.Count - 1
                ' In the older layout the three values are assigned from the cell text through
                ' implicit conversion.
                ilCondo.Edifici(i).Qh_id_cli = gridFabbisogniEdificio(i + 1, 2).Text
                ilCondo.Edifici(i).fd_cli = gridFabbisogniEdificio(i + 1, 3).Text
                ilCondo.Edifici(i).Pd_cli = gridFabbisogniEdificio(i + 1, 4).Text
            Next i
        End If
        ' The checkbox state is saved in both layouts.
        ilCondo.Contabilizzazione.Contabilizzazione.InvolontarioSemplificato = chkSemplificato.Checked
        pModificato = False
        ' Listeners receive the identifier "CONTAB_CONTAB" after all values have been written.
        RaiseEvent Registrato("CONTAB_CONTAB")
        Return True
    End Function

    Private Function Controlla() As Object
        On Error Resume Next
        Return True
    End Function

    Private Sub SettaGriglia()
        ' In the older layout, shows Qh,id,cli and fd,cli (columns 2 and 3) when Semplificato is
        ' checked, and Pd,cli and column 5 (columns 4 and 5) when it is not. It then resets the
        ' grid width to the sum of columns 1 to ColCount plus 1. In the newer layout it leaves the
        ' columns as they are.
        On Error Resume Next
        Dim grdCurr As Syncfusion.Windows.Forms.Grid.GridControl
        If ilCondo.NuovaNorma Then
            grdCurr = gridFabbisogniEdificio2018
        Else
            grdCurr = gridFabbisogniEdificio
            grdCurr.HideCols(2) = Not chkSemplificato.Checked
            grdCurr.HideCols(3) = Not chkSemplificato.Checked
            grdCurr.HideCols(4) = chkSemplificato.Checked
            grdCurr.HideCols(5) = chkSemplificato.Checked
            Dim Ret As Single
            For I As Int32 = 1 To grdCurr.ColCount
                Ret += grdCurr.ColWidths(I)
            Next
            grdCurr.Width = Ret + 1
        End If

    End Sub

End Class
End Namespace
