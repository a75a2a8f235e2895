' Shows and edits the metering and cost-split inputs of one building in a condominium: which
' services have a meter and where it sits, and each apartment's energy needs, thousandths, meter
' codes and forced pipe loss. The constructor runs InitForm once to build the combos and the
' columns of the four grids. The host then sets Edificio, and optionally Condominio, and calls
' New_Load, whose Mostra fills the rows from the apartments and hides columns and rows according
' to the condominium's enabled services and split criteria. The grid and control handlers keep the
' Modificato flag and the meter image in step with edits. Registra copies the controls back into
' every building's meter settings and into the apartments row by row, then raises Registrato.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti.Griglia
Imports TERMOLOG.Strumenti.RibbonControl
Imports TERMOLOG.Strumenti.Programma
Imports Syncfusion.Windows.Forms.Grid

Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' Condominio, Edificio and Modificato are the state shared by all the methods below; grids and
''' controls are read and written directly.
''' </summary>
Public Class ctrContabilizzazione_Edificio

    ''' <summary>
    ''' Raised by Registra after saving, always with an empty string as argument.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)
    ''' <summary>
    ''' Dirty flag: the checkbox, combo and key-press handlers set it to True, and the ends of
    ''' Mostra and Registra reset it to False.
    ''' </summary>
    Public Property Modificato As Boolean
    ''' <summary>
    ''' Building being edited; must be set before New_Load, since Mostra and Registra read its flags
    ''' and walk its Appartamenti list directly.
    ''' </summary>
    Public Property Edificio As Edificio

    ''' <summary>
    ''' Backing field of Condominio; stays Nothing until it is assigned or first read.
    ''' </summary>
    Private pCondominio As Condominio
    Public Property Condominio() As Condominio
        Get
            ' Lazy default: the first read with nothing assigned takes ilCondo and keeps it, so
            ' later changes to ilCondo are not picked up by this control.
            If pCondominio Is Nothing Then
                pCondominio = ilCondo
            End If
            Return pCondominio
        End Get
        Set(ByVal value As Condominio)
            pCondominio = value
        End Set
    End Property

    ''' <summary>
    ''' InitForm builds only the static layout; data is loaded later through New_Load.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    ''' <summary>
    ''' Shared by all four grids. Column 1 holds the apartment name as a Static cell, so activation
    ''' there moves to column 2, the first value column. On Error Resume Next makes any runtime
    ''' error skip to the next statement.
    ''' </summary>
    Private Sub GridContacalorie_CurrentCellActivating(sender As Object, e As GridCurrentCellActivatingEventArgs) Handles GridContacalorie.CurrentCellActivating, gridMIll.CurrentCellActivating, gridPTub.CurrentCellActivating, gridFabbisogni.CurrentCellActivating
        On Error Resume Next
        If e.ColIndex = 1 Then e.ColIndex = 2
        ' Stops editing of the last row in gridFabbisogni and gridMIll, where that row is the
        ' "Totale" formula row.
        If e.RowIndex = CType(sender, GridControl).RowCount AndAlso (sender Is gridFabbisogni OrElse sender Is gridMIll) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Draws a 2-pixel green frame, inset 1 pixel from the cell bounds, around every TextBox cell
    ''' below the header, then cancels the default frame. Static name cells and the FormulaCell
    ''' total rows keep the normal look, so the green frame marks the editable cells.
    ''' </summary>
    Private Sub gridK_DrawCellFrameAppearance(ByVal sender As System.Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridDrawCellBackgroundEventArgs) Handles gridFabbisogni.DrawCellFrameAppearance, gridMIll.DrawCellFrameAppearance, GridContacalorie.DrawCellFrameAppearance
        On Error Resume Next
        ' Get row and col index
        Dim iRow, iCol As Integer
        iRow = e.Style.CellIdentity.RowIndex
        iCol = e.Style.CellIdentity.ColIndex

        If iRow > 0 AndAlso e.Style.CellType = "TextBox" Then
            Dim br As Brush
            Dim g As Graphics = e.Graphics
            br = New SolidBrush(Color.Green)
            Dim rc As Rectangle = e.TargetBounds
            rc.Inflate(-1, -1)
            ' Four strips for the top, left, right and bottom edges, each 2 pixels thick; e.g. an
            ' inset rectangle at (10,20) sized 100x18 puts the right strip at x = 110 - 2 = 108.
            Dim aRect As Rectangle() = {New Rectangle(rc.X, rc.Y, rc.Width, 2), New Rectangle(rc.X, rc.Y, 2, rc.Height), New Rectangle(rc.Right - 2, rc.Y, 2, rc.Height), New Rectangle(rc.X, rc.Bottom - 2, rc.Width, 2)}
            g.FillRectangles(br, aRect)
            br.Dispose()
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Same column-1 redirect as GridContacalorie_CurrentCellActivating, limited to gridFabbisogni
    ''' and gridMIll; both handlers run for those two grids.
    ''' </summary>
    Private Sub gridK_CurrentCellActivating(ByVal sender As System.Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridFabbisogni.CurrentCellActivating, gridMIll.CurrentCellActivating
        If e.ColIndex = 1 Then
            e.ColIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' Each position combo is shown only while its service checkbox is both checked and visible, so
    ''' a service switched off at condominium level never shows its combo. Any toggle marks the
    ''' control as modified and refreshes the visibility of PictureBox1.
    ''' </summary>
    Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As EventArgs) Handles chkContabilizzatoreH.CheckedChanged, chkContabilizzatoreW.CheckedChanged, chkContabilizzatoreC.CheckedChanged, chkContabilizzatoreV.CheckedChanged
        On Error Resume Next
        cmbPosizioneContabilizzatoreH.Visible = chkContabilizzatoreH.Checked AndAlso chkContabilizzatoreH.Visible
        cmbPosizioneContabilizzatoreW.Visible = chkContabilizzatoreW.Checked AndAlso chkContabilizzatoreW.Visible
        cmbPosizioneContabilizzatoreC.Visible = chkContabilizzatoreC.Checked AndAlso chkContabilizzatoreC.Visible
        cmbPosizioneContabilizzatoreV.Visible = chkContabilizzatoreV.Checked AndAlso chkContabilizzatoreV.Visible
        Modificato = True
        MostraImmagine()
    End Sub

    ''' <summary>
    ''' Picks the position index that drives PictureBox1's image, by priority H, then W, then C; the
    ''' V combo never chooses the image. If none of H, W and C is checked, SelIndex stays 0.
    ''' </summary>
    Private Sub cmbPosizioneContabilizzatore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPosizioneContabilizzatoreH.SelectedIndexChanged, cmbPosizioneContabilizzatoreW.SelectedIndexChanged, cmbPosizioneContabilizzatoreC.SelectedIndexChanged, cmbPosizioneContabilizzatoreV.SelectedIndexChanged
        On Error Resume Next
        Modificato = True
        Dim SelIndex As Integer
        If chkContabilizzatoreH.Checked Then
            SelIndex = cmbPosizioneContabilizzatoreH.SelectedIndex
        End If
        If Not chkContabilizzatoreH.Checked AndAlso chkContabilizzatoreW.Checked Then
            SelIndex = cmbPosizioneContabilizzatoreW.SelectedIndex
        End If
        If Not chkContabilizzatoreH.Checked AndAlso Not chkContabilizzatoreW.Checked AndAlso chkContabilizzatoreC.Checked Then
            SelIndex = cmbPosizioneContabilizzatoreC.SelectedIndex
        End If
        ' Index-to-image mapping: 0 gives contatori01, 1 gives contatori03 and 2 gives
        ' contatori02; an index of -1 matches no case and leaves the current image.
        Select Case SelIndex
            Case 0
                PictureBox1.Image = My.Resources.contatori01
            Case 1
                PictureBox1.Image = My.Resources.contatori03
            Case 2
                PictureBox1.Image = My.Resources.contatori02
        End Select
        MostraImmagine()
    End Sub

    ''' <summary>
    ''' Lets the user type either '.' or ',' as the decimal mark. When the typed key's character
    ''' code differs from that of the first character of the trimmed Sep_Dec, the key is swallowed,
    ''' Sep_Dec is appended to the end of the cell text and the caret moves to the end. Every key
    ''' press, swallowed or not, sets Modificato.
    ''' </summary>
    Private Sub gridContCent_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridMIll.CurrentCellKeyPress, gridPTub.CurrentCellKeyPress, GridContacalorie.CurrentCellKeyPress, gridFabbisogni.CurrentCellKeyPress
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Sep_Dec)) Then
                e.Handled = True
                ' The current cell's renderer is taken as a GridTextBoxCellRenderer, whose
                ' ControlText and TextBox are edited directly.
                Dim sB2 As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = sender.CurrentCell.Renderer
                sB2.ControlText &= Sep_Dec()
                sB2.TextBox.SelectionStart = sB2.TextBox.TextLength
                sB2.TextBox.SelectionLength = 1
            End If

        End If
        Modificato = True
    End Sub

    ''' <summary>
    ''' PictureBox1 is shown while at least one of the four service checkboxes is checked, counting
    ''' checkboxes that are themselves hidden.
    ''' </summary>
    Private Sub MostraImmagine()
        On Error Resume Next
        PictureBox1.Visible = (chkContabilizzatoreH.Checked OrElse chkContabilizzatoreW.Checked OrElse chkContabilizzatoreC.Checked OrElse chkContabilizzatoreV.Checked)
    End Sub

    ''' <summary>
    ''' Builds the fixed layout: the expandable panels, the four position combos, and the headers,
    ''' alignment, tips and widths of the four grids. Row data comes later from Mostra.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        initExpandable(ExpandablePanelAltro, True, False, True)
        initExpandable(ExpandablePanelContatori, True, False, True)
        initExpandable(ExpandablePanelMillesimi, True, False, True)
        initExpandable(ExpandablePanelContaCalorie, True, False, True)
        initExpandable(ExpandablePanelPTub, True, False, True)

        ' The same three position choices serve every service; each combo starts on the third one,
        ' index 2, until Mostra loads the building's value.
        Dim aData As String() = {"Alla partenza della distribuzione",
                                         "Al punto di diramazione dalla distribuzione principale",
                                         "All'arrivo della distribuzione"}

        cmbPosizioneContabilizzatoreH.Items.AddRange(aData)
        cmbPosizioneContabilizzatoreH.SelectedIndex = 2
        cmbPosizioneContabilizzatoreW.Items.AddRange(aData)
        cmbPosizioneContabilizzatoreW.SelectedIndex = 2
        cmbPosizioneContabilizzatoreC.Items.AddRange(aData)
        cmbPosizioneContabilizzatoreC.SelectedIndex = 2
        cmbPosizioneContabilizzatoreV.Items.AddRange(aData)
        cmbPosizioneContabilizzatoreV.SelectedIndex = 2

        PictureBox2.Image = My.Resources.idronico_caldo_16
        PictureBox3.Image = My.Resources.acs_16
        PictureBox4.Image = My.Resources.raffrescamento16
        PictureBox5.Image = My.Resources.aeraulico_ventilazione

        ' Sums the widths of the value columns so that column 1 can be sized to the remaining
        ' space.
        Dim iWidthAppartamento As Single

        ' gridFabbisogni holds the name column plus one energy-need column per service, H, W, C
        ' and V in columns 2 to 5; RowCount stays 0 until Mostra fills it.
        initGriglia(gridFabbisogni, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        gridFabbisogni.Properties.RowHeaders = False
        gridFabbisogni.ColCount = 5
        gridFabbisogni.Item(0, 1).Text = "Appartamento"
        gridFabbisogni.Item(0, 2).Text = "Qh,cli [kWh]"
        gridFabbisogni.Item(0, 3).Text = "Qh,acs [kWh]"
        gridFabbisogni.Item(0, 4).Text = "Qh,cle [kWh]"
        gridFabbisogni.Item(0, 5).Text = "Qh,ve [kWh]"

        gridFabbisogni.ColStyles(1).CellType = GridCellTypeName.Static
        gridFabbisogni.RowCount = 0
        gridFabbisogni.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left

        gridFabbisogni.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        gridFabbisogni.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        gridFabbisogni.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Right
        gridFabbisogni.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Right

        gridFabbisogni.ColStyles(1).CellTipText = "Nome dell'appartamento"
        For i = 2 To 5
            gridFabbisogni.ColStyles(i).CellTipText = "Fabbisogno di energia ideale"
            gridFabbisogni.ColWidths(i) = 130
            iWidthAppartamento += gridFabbisogni.ColWidths(i)
        Next

        ' The name column takes the remaining width; e.g. an 800-pixel grid with a 17-pixel
        ' scrollbar and four 130-pixel columns gives 800 - 17 - 520 - 2 = 261 pixels.
        gridFabbisogni.ColWidths(1) = (gridFabbisogni.Width - SystemInformation.VerticalScrollBarWidth - iWidthAppartamento - 2)


        ' In gridMIll, columns 2 to 5 hold per-service energy needs and columns 6 to 9 the
        ' matching thousandths, four places to the right.
        initGriglia(gridMIll, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        gridMIll.Properties.RowHeaders = False
        gridMIll.ColCount = 9
        gridMIll.Item(0, 1).Text = "Appartamento"
        gridMIll.Item(0, 2).Text = "Qh,ui,cli [kWh]"
        gridMIll.Item(0, 3).Text = "Qh,ui,acs [kWh]"
        gridMIll.Item(0, 4).Text = "Qh,ui,cle [kWh]"
        gridMIll.Item(0, 5).Text = "Qh,ui,ve [kWh]"
        gridMIll.Item(0, 6).Text = "Mill,cli [kWh]"
        gridMIll.Item(0, 7).Text = "Mill,acs [kWh]"
        gridMIll.Item(0, 8).Text = "Mill,cle [kWh]"
        gridMIll.Item(0, 9).Text = "Mill,ve [kWh]"
        gridMIll.ColStyles(1).CellType = GridCellTypeName.Static
        gridMIll.RowCount = 0
        gridMIll.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left

        gridMIll.ColStyles(1).CellTipText = "Nome dell'appartamento"
        For i = 2 To 9
            If i <= 5 Then
                gridMIll.ColStyles(i).CellTipText = "Fabbisogno di energia ideale"
            Else
                gridMIll.ColStyles(i).CellTipText = "Millesimi del servizio"
            End If
            gridMIll.ColStyles(i).HorizontalAlignment = GridHorizontalAlignment.Right
        Next

        iWidthAppartamento = 0
        ' Only columns 2 to 5 count toward the name column's width: Mostra shows at most one
        ' column of each pair n and n+4, so no more than four 130-pixel value columns are visible
        ' together.
        For i = 2 To 9
            gridMIll.ColWidths(i) = 130
            If i < 6 Then
                iWidthAppartamento += gridMIll.ColWidths(i)
            End If

        Next
        gridMIll.ColWidths(1) = (gridMIll.Width - SystemInformation.VerticalScrollBarWidth - iWidthAppartamento - 2)

        ' Cells of gridMIll start editing only on a double click.
        gridMIll.ActivateCurrentCellBehavior = Syncfusion.Windows.Forms.Grid.GridCellActivateAction.DblClickOnCell

        ' GridContacalorie has one meter-code column for each of the services H, W and C; it has
        ' no V column and no totals row.
        initGriglia(GridContacalorie, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        GridContacalorie.Properties.RowHeaders = False
        GridContacalorie.ColCount = 4
        GridContacalorie.Item(0, 1).Text = "Appartamento"
        GridContacalorie.Item(0, 2).Text = "Codice H"
        GridContacalorie.Item(0, 3).Text = "Codice W"
        GridContacalorie.Item(0, 4).Text = "Codice C"
        GridContacalorie.ColStyles(1).CellType = GridCellTypeName.Static
        GridContacalorie.RowCount = 0
        GridContacalorie.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        For i = 2 To 4
            GridContacalorie.ColStyles(i).HorizontalAlignment = GridHorizontalAlignment.Right
        Next
        GridContacalorie.ColStyles(1).CellTipText = "Nome dell'appartamento"
        iWidthAppartamento = 0
        For i = 2 To 4
            GridContacalorie.ColStyles(i).CellTipText = "Codice del contatore"
            GridContacalorie.ColWidths(i) = 100
            iWidthAppartamento += GridContacalorie.ColWidths(i)
        Next
        GridContacalorie.ColWidths(1) = (GridContacalorie.Width - SystemInformation.VerticalScrollBarWidth - iWidthAppartamento - 2)

        gridMIll.ListBoxSelectionMode = Windows.Forms.SelectionMode.None
        gridFabbisogni.ListBoxSelectionMode = Windows.Forms.SelectionMode.None
        GridContacalorie.ListBoxSelectionMode = Windows.Forms.SelectionMode.None
        gridMIll.ListBoxSelectionMode = Windows.Forms.SelectionMode.None

        ' Enter moves to the cell below, and moving past the last cell passes focus to the next
        ' control on the form.
        gridMIll.DefaultRowHeight = 20
        gridMIll.EnterKeyBehavior = GridDirectionType.Down
        gridMIll.Model.Options.WrapCellBehavior = GridWrapCellBehavior.NextControlInForm

        ' gridPTub has a single value column; the loop below runs to ColCount, which here covers
        ' only column 2.
        initGriglia(gridPTub, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        gridPTub.Properties.RowHeaders = False
        gridPTub.ColCount = 2
        gridPTub.Item(0, 1).Text = "Appartamento"
        gridPTub.Item(0, 2).Text = "QH,obb [kWh]"
        gridPTub.ColStyles(1).CellType = GridCellTypeName.Static
        gridPTub.RowCount = 0
        gridPTub.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        gridPTub.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        gridPTub.ColStyles(1).CellTipText = "Nome dell'appartamento"

        iWidthAppartamento = 0
        For i = 2 To gridPTub.ColCount
            gridPTub.ColStyles(i).CellTipText = "Perdita obbligata"
            gridPTub.ColWidths(i) = 130
            iWidthAppartamento += gridPTub.ColWidths(i)
        Next
        gridPTub.ColWidths(1) = (gridPTub.Width - SystemInformation.VerticalScrollBarWidth - iWidthAppartamento - 2)

        gridPTub.ListBoxSelectionMode = Windows.Forms.SelectionMode.None
        gridPTub.DefaultRowHeight = 20
        gridPTub.EnterKeyBehavior = GridDirectionType.Down
        gridPTub.Model.Options.WrapCellBehavior = GridWrapCellBehavior.NextControlInForm

        gridFabbisogni.ListBoxSelectionMode = Windows.Forms.SelectionMode.None
        gridFabbisogni.DefaultRowHeight = 20
        gridFabbisogni.EnterKeyBehavior = GridDirectionType.Down
        gridFabbisogni.Model.Options.WrapCellBehavior = GridWrapCellBehavior.NextControlInForm

        GridContacalorie.ListBoxSelectionMode = Windows.Forms.SelectionMode.None
        GridContacalorie.DefaultRowHeight = 20
        GridContacalorie.EnterKeyBehavior = GridDirectionType.Down
        GridContacalorie.Model.Options.WrapCellBehavior = GridWrapCellBehavior.NextControlInForm

    End Sub

    ''' <summary>
    ''' Entry point the host calls after setting Edificio; it reloads every control from the data.
    ''' </summary>
    Public Sub New_Load()
        Mostra()
    End Sub

    ''' <summary>
    ''' Fills every control from Condominio and Edificio. Rows 1..n of each grid follow the order of
    ''' Edificio.Appartamenti, the same order Registra walks when reading back, so row i maps to the
    ''' i-th apartment.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        Dim i, j As Integer
        i = 1

        ' NuovaNorma only relabels columns 2 to 5 of both grids; the same apartment properties are
        ' bound to them either way.
        If Condominio.NuovaNorma Then
            gridFabbisogni.Item(0, 2).Text = "QH,sys,out [kWh]"
            gridFabbisogni.Item(0, 3).Text = "QW,sys,out [kWh]"
            gridFabbisogni.Item(0, 4).Text = "QC,sys,out [kWh]"
            gridFabbisogni.Item(0, 5).Text = "QV,sys,out [kWh]"

            gridMIll.Item(0, 2).Text = "QH,sys,out [kWh]"
            gridMIll.Item(0, 3).Text = "QW,sys,out [kWh]"
            gridMIll.Item(0, 4).Text = "QC,sys,out [kWh]"
            gridMIll.Item(0, 5).Text = "QV,sys,out [kWh]"
        Else
            gridFabbisogni.Item(0, 2).Text = "Qh,cli [kWh]"
            gridFabbisogni.Item(0, 3).Text = "Qh,acs [kWh]"
            gridFabbisogni.Item(0, 4).Text = "Qh,cle [kWh]"
            gridFabbisogni.Item(0, 5).Text = "Qh,ve [kWh]"

            gridMIll.Item(0, 2).Text = "Qh,ui,cli [kWh]"
            gridMIll.Item(0, 3).Text = "Qh,ui,acs [kWh]"
            gridMIll.Item(0, 4).Text = "Qh,ui,cle [kWh]"
            gridMIll.Item(0, 5).Text = "Qh,ui,ve [kWh]"
        End If

        ' Checkboxes and icons appear only for services enabled at condominium level.
        chkContabilizzatoreH.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioH
        chkContabilizzatoreW.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioW
        chkContabilizzatoreC.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioC
        chkContabilizzatoreV.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioV

        PictureBox2.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioH
        PictureBox3.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioW
        PictureBox4.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioC
        PictureBox5.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioV

        cmbPosizioneContabilizzatoreH.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioH And Edificio.HaContatoreH
        cmbPosizioneContabilizzatoreW.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioW And Edificio.HaContatoreW
        cmbPosizioneContabilizzatoreC.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioC And Edificio.HaContatoreC
        cmbPosizioneContabilizzatoreV.Visible = Condominio.Contabilizzazione.DatiGenerali.ServizioV And Edificio.HaContatoreV

        ' Setting Checked and SelectedIndex can fire the handlers above, which set Modificato and
        ' update the combos and the image; for that reason Modificato is cleared at the very end.
        chkContabilizzatoreH.Checked = Edificio.HaContatoreH
        chkContabilizzatoreW.Checked = Edificio.HaContatoreW
        chkContabilizzatoreC.Checked = Edificio.HaContatoreC
        chkContabilizzatoreV.Checked = Edificio.HaContatoreV
        cmbPosizioneContabilizzatoreH.SelectedIndex = Edificio.ContatoreH.PosizioneContatore
        cmbPosizioneContabilizzatoreW.SelectedIndex = Edificio.ContatoreW.PosizioneContatore
        cmbPosizioneContabilizzatoreC.SelectedIndex = Edificio.ContatoreC.PosizioneContatore

        gridFabbisogni.ColStyles(2).Format = "#,##0.00"
        gridFabbisogni.ColStyles(3).Format = "#,##0.00"
        gridFabbisogni.ColStyles(4).Format = "#,##0.00"
        gridFabbisogni.ColStyles(5).Format = "#,##0.00"

        ' Adds one row beyond the apartments for the totals; e.g. 3 apartments give a RowCount of
        ' 4, with the totals in row 4.
        gridFabbisogni.RowCount = Edificio.Appartamenti.Count + 1
        Dim bHideH, bHideW, bHideC, bHideV As Boolean
        For Each Ap As Appartamento In Edificio.Appartamenti
            'insersco tabella diagnosi per ogni appartamento
            'nome e valori
            gridFabbisogni(i, 1).CellValue = Ap.Nome
            gridFabbisogni(i, 2).CellValue = Ap.Q_ui_cli
            gridFabbisogni(i, 3).CellValue = Ap.Q_ui_acs
            gridFabbisogni(i, 4).CellValue = Ap.Q_ui_cle
            gridFabbisogni(i, 5).CellValue = Ap.Q_ui_ve
            'formattazioni
            gridFabbisogni(i, 1).CellType = GridCellTypeName.Static
            gridFabbisogni(i, 2).CellType = GridCellTypeName.TextBox
            gridFabbisogni(i, 3).CellType = GridCellTypeName.TextBox
            gridFabbisogni(i, 4).CellType = GridCellTypeName.TextBox
            gridFabbisogni(i, 5).CellType = GridCellTypeName.TextBox
            i += 1
        Next
        ' After the loop, i equals Count + 1, which is the totals row.
        gridFabbisogni(i, 1).CellValue = "Totale"
        gridFabbisogni(i, 1).CellType = GridCellTypeName.Static
        For j = 2 To 5
            gridFabbisogni(i, j).CellType = GridCellTypeName.FormulaCell
            ' The column letter is Chr(64 + j), so column 2 is B. With 3 apartments, i is 4 and
            ' the text becomes =SUM(B1:B3), summing rows 1 to i - 1.
            gridFabbisogni(i, j).Text = String.Format("=SUM({0}1:{0}{1})", Chr(64 + j), CStr(i - 1))
        Next

        gridFabbisogni.HideCols(2) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioH
        gridFabbisogni.HideCols(3) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioW
        gridFabbisogni.HideCols(4) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioC
        ' Column 5 (V) is also hidden when InUso_UNI_10200_2017 returns False, whatever ServizioV
        ' says.
        gridFabbisogni.HideCols(5) = Not Condominio.Contabilizzazione.DatiGenerali.ServizioV OrElse Not InUso_UNI_10200_2017()

        ' These flags are reused by the gridMIll column choice below.
        bHideH = Not Condominio.Contabilizzazione.DatiGenerali.ServizioH
        bHideW = Not Condominio.Contabilizzazione.DatiGenerali.ServizioW
        bHideC = Not Condominio.Contabilizzazione.DatiGenerali.ServizioC
        bHideV = Not Condominio.Contabilizzazione.DatiGenerali.ServizioV

        ' For each service, MILLESIMI_FABBISOGNO shows the energy column (2 to 5); the other criteria
        ' (known thousandths, or thousandths from the terminals' power or the flow) show the matching
        ' millesimi column four places to the right (6 to 9). A service switched off at condominium
        ' level stays hidden in either case.
        Select Case Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioH
            Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                gridMIll.HideCols(2) = bHideH
                gridMIll.HideCols(6) = True
            Case Else
                gridMIll.HideCols(2) = True
                gridMIll.HideCols(6) = bHideH
        End Select
        Select Case Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioW
            Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                gridMIll.HideCols(3) = bHideW
                gridMIll.HideCols(7) = True
            Case Else
                gridMIll.HideCols(3) = True
                gridMIll.HideCols(7) = bHideW
        End Select
        Select Case Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioC
            Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                gridMIll.HideCols(4) = bHideC
                gridMIll.HideCols(8) = True
            Case Else
                gridMIll.HideCols(4) = True
                gridMIll.HideCols(8) = bHideC
        End Select
        Select Case Condominio.Contabilizzazione.DatiGenerali.Criterio_ServizioV
            Case RipartizioneSpese_DatiGenerali.E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_FABBISOGNO
                gridMIll.HideCols(5) = bHideV
                gridMIll.HideCols(9) = True
            Case Else
                gridMIll.HideCols(5) = True
                gridMIll.HideCols(9) = bHideV
        End Select

        ' Energy columns show two decimals and thousandths columns three.
        For i = 2 To 9
            If i < 6 Then
                gridMIll.ColStyles(i).Format = "#,##0.00"
            Else
                gridMIll.ColStyles(i).Format = "#,##0.000"
            End If

        Next

        i = 1
        ' Same layout as gridFabbisogni: apartments in rows 1..n and totals in row n+1, summed
        ' with =SUM over columns B to I.
        gridMIll.RowCount = Edificio.Appartamenti.Count + 1
        For Each Ap As Appartamento In Edificio.Appartamenti
            'nome
            gridMIll(i, 1).CellValue = Ap.Nome
            gridMIll(i, 2).CellValue = Ap.Qh_ui_cli
            gridMIll(i, 3).CellValue = Ap.Qh_ui_acs
            gridMIll(i, 4).CellValue = Ap.Qh_ui_cle
            gridMIll(i, 5).CellValue = Ap.Qh_ui_ve
            gridMIll(i, 6).CellValue = Ap.Mill_cli
            gridMIll(i, 7).CellValue = Ap.Mill_acs
            gridMIll(i, 8).CellValue = Ap.Mill_cle
            gridMIll(i, 9).CellValue = Ap.Mill_ve
            'formattazioni
            gridMIll(i, 1).CellType = GridCellTypeName.Static
            gridMIll(i, 2).CellType = GridCellTypeName.TextBox
            gridMIll(i, 3).CellType = GridCellTypeName.TextBox
            gridMIll(i, 4).CellType = GridCellTypeName.TextBox
            gridMIll(i, 5).CellType = GridCellTypeName.TextBox

            gridMIll(i, 6).CellType = GridCellTypeName.TextBox
            gridMIll(i, 7).CellType = GridCellTypeName.TextBox
            gridMIll(i, 8).CellType = GridCellTypeName.TextBox
            gridMIll(i, 9).CellType = GridCellTypeName.TextBox
            i += 1
        Next
        gridMIll(i, 1).CellValue = "Totale"
        gridMIll(i, 1).CellType = GridCellTypeName.Static
        For j = 2 To 9
            gridMIll(i, j).CellType = GridCellTypeName.FormulaCell
            gridMIll(i, j).Text = String.Format("=SUM({0}1:{0}{1})", Chr(64 + j), CStr(i - 1))
        Next

        Dim bHide As Boolean

        ' GridContacalorie has exactly one row per apartment and no totals row, so the last-row
        ' cancel in GridContacalorie_CurrentCellActivating does not apply to it.
        bHide = True
        i = 1
        GridContacalorie.RowCount = Edificio.Appartamenti.Count

        Dim bVisibleH, bVisibleW, bVisibleC As Boolean
        Dim bHideAll As Boolean = True
        ' A row is shown only when the apartment meters at least one service: H or C with
        ' CONTATORE_CALORE, or W at CONTATORE_VOLUMETRICO or any higher enum value. Codes of
        ' unmetered services are blanked. bVisibleH, bVisibleW and bVisibleC turn a column on as
        ' soon as one apartment uses it, and bHideAll stays True only if every row is hidden.
        For Each Ap As Appartamento In Edificio.Appartamenti
            'insersco tabella diagnosi per ogni appartamento
            'nome 

            GridContacalorie(i, 1).CellValue = Ap.Nome
            bHide = True
            If Ap.TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE Then
                GridContacalorie(i, 2).Text = Ap.CodiceContatore_H
                bVisibleH = True
                bHide = False
            Else
                GridContacalorie(i, 2).Text = ""
            End If
            If Ap.TipoContabilizzazioneW >= Appartamento.E_TIPO_CONTABILIZZAZIONE_W.CONTATORE_VOLUMETRICO Then
                GridContacalorie(i, 3).Text = Ap.CodiceContatore_W
                bVisibleW = True
                bHide = False
            Else
                GridContacalorie(i, 3).Text = ""
            End If
            If Ap.TipoContabilizzazioneC = Appartamento.E_TIPO_CONTABILIZZAZIONE_C.CONTATORE_CALORE Then
                GridContacalorie(i, 4).Text = Ap.CodiceContatore_C
                bVisibleC = True
                bHide = False
            Else
                GridContacalorie(i, 4).Text = ""
            End If
            If Not bHide Then
                bHideAll = False
            End If
            Me.GridContacalorie.SetRowHidden(i, i, bHide)
            i += 1
        Next

        GridContacalorie.HideCols(2) = Not bVisibleH
        GridContacalorie.HideCols(3) = Not bVisibleW
        GridContacalorie.HideCols(4) = Not bVisibleC

        ' With no metered apartment, or no apartments at all, the whole meter-code panel and its
        ' label disappear.
        ExpandablePanelContaCalorie.Visible = Not bHideAll
        Label1.Visible = Not bHideAll

        ' gridPTub also has one row per apartment and no totals row; the pipe loss is written as
        ' text through CStr.
        gridPTub.RowCount = Edificio.Appartamenti.Count
        i = 1
        For Each Ap As Appartamento In Edificio.Appartamenti
            'insersco tabella diagnosi per ogni appartamento
            'nome e valori
            gridPTub(i, 1).CellValue = Ap.Nome
            bHide = True
            gridPTub(i, 2).Text = CStr(Ap.PTub)
            i += 1
        Next

        ' The sizing calls run after the rows and the column visibility of every grid are final.
        SettaHGriglia(gridFabbisogni, True, 10)
        SettaHGriglia(GridContacalorie, True, 10)
        SettaHGriglia(gridMIll, True, 10)
        SettaHGriglia(gridPTub, True, 10)

        SettaLGriglia(gridFabbisogni, gridFabbisogni.ColCount)
        ' WarningBox1 sits 10 pixels under gridFabbisogni, using the grid's height as it stands
        ' after the sizing calls above.
        WarningBox1.Top = gridFabbisogni.Top + gridFabbisogni.Height + 10

        SettaLGriglia(GridContacalorie, GridContacalorie.ColCount)
        SettaLGriglia(gridMIll, gridMIll.ColCount)
        SettaLGriglia(gridPTub, gridPTub.ColCount)
        ' The meter panel is shown only when the condominium has more than one building; Registra
        ' still copies its values to every building.
        ExpandablePanelContatori.Visible = (Condominio.Edifici.Count > 1)
        MostraImmagine()

        WarningBox1.Text = ""
        ' Shown when Edificio.isOK returns False for the H, W and C service flags; its text is
        ' whatever Edificio.Warning holds after that call.
        WarningBox1.Visible = Not Edificio.isOK(Condominio.Contabilizzazione.DatiGenerali.ServizioH, Condominio.Contabilizzazione.DatiGenerali.ServizioW, Condominio.Contabilizzazione.DatiGenerali.ServizioC)
        WarningBox1.Text = Edificio.Warning

        ' Last step: undoes the Modificato value set by the handlers that fired while loading.
        Modificato = False
    End Sub

    ''' <summary>
    ''' Saves the controls back into the model and returns True on every path. With On Error Resume
    ''' Next, a cell value that cannot convert to its property's type leaves that property
    ''' unchanged, and the loop carries on.
    ''' </summary>
    Public Function Registra() As Boolean

        On Error Resume Next

        Dim iRow As Integer

        ' Meter flags and positions are shared: the same checkbox and combo state is written to
        ' every building of the condominium, not only to Edificio.
        For i = 0 To Condominio.Edifici.Count - 1
            Condominio.Edifici(i).HaContatoreH = chkContabilizzatoreH.Checked
            Condominio.Edifici(i).HaContatoreW = chkContabilizzatoreW.Checked
            Condominio.Edifici(i).HaContatoreC = chkContabilizzatoreC.Checked
            Condominio.Edifici(i).HaContatoreV = chkContabilizzatoreV.Checked
            Condominio.Edifici(i).ContatoreH.PosizioneContatore = cmbPosizioneContabilizzatoreH.SelectedIndex
            Condominio.Edifici(i).ContatoreW.PosizioneContatore = cmbPosizioneContabilizzatoreW.SelectedIndex
            Condominio.Edifici(i).ContatoreC.PosizioneContatore = cmbPosizioneContabilizzatoreC.SelectedIndex
        Next
        ' Row iRow matches the iRow-th apartment, as laid out by Mostra; the totals rows at Count
        ' + 1 are never read.
        iRow = 1
        For Each Ap As Appartamento In Edificio.Appartamenti

            Ap.Q_ui_cli = gridFabbisogni.Item(iRow, 2).CellValue
            Ap.Q_ui_acs = gridFabbisogni.Item(iRow, 3).CellValue
            Ap.Q_ui_cle = gridFabbisogni.Item(iRow, 4).CellValue
            Ap.Q_ui_ve = gridFabbisogni.Item(iRow, 5).CellValue

            Ap.Qh_ui_cli = gridMIll.Item(iRow, 2).CellValue
            Ap.Qh_ui_acs = gridMIll.Item(iRow, 3).CellValue
            Ap.Qh_ui_cle = gridMIll.Item(iRow, 4).CellValue
            Ap.Qh_ui_ve = gridMIll.Item(iRow, 5).CellValue

            Ap.Mill_cli = gridMIll.Item(iRow, 6).CellValue
            Ap.Mill_acs = gridMIll.Item(iRow, 7).CellValue
            Ap.Mill_cle = gridMIll.Item(iRow, 8).CellValue
            Ap.Mill_ve = gridMIll.Item(iRow, 9).CellValue

            ' Meter codes are saved only for rows that Mostra left visible, and only for services
            ' whose TipoContabilizzazione passes the numeric test here (H and C equal to 1, W at
            ' least 1); otherwise the stored code is kept.
            If Not GridContacalorie.GetRowHidden(iRow) Then

                If Ap.TipoContabilizzazioneH = 1 Then
                    Ap.CodiceContatore_H = GridContacalorie.Item(iRow, 2).Text
                End If

                If Ap.TipoContabilizzazioneW >= 1 Then
                    Ap.CodiceContatore_W = GridContacalorie.Item(iRow, 3).Text
                End If

                If Ap.TipoContabilizzazioneC = 1 Then
                    Ap.CodiceContatore_C = GridContacalorie.Item(iRow, 4).Text
                End If
            End If

            ' gridPTub has no totals row, so every row from 1 to Count belongs to an apartment.
            Ap.PTub = gridPTub.Item(iRow, 2).CellValue
            iRow += 1

        Next

        Modificato = False

        ' Raised only after Modificato has been reset, so a listener sees the control in its saved
        ' state.
        RaiseEvent Registrato("")
        Return True

    End Function

    ''' <summary>
    ''' Help behind the options button of WarningBox1. It explains that the needs used for the
    ''' budget and final statements come from diagnosis conditions (A3), while the needs used for
    ''' the thousandths come from standard conditions (A2).
    ''' </summary>
    Private Sub WarningBox1_OptionsClick(sender As Object, e As EventArgs) Handles WarningBox1.OptionsClick
        On Error Resume Next
        Dim lmsg As New Text.StringBuilder
        lmsg.AppendLine("I fabbisogni necessari per i prospetti a preventivo e " &
                       "consuntivo devono essere ricavati in condizioni di " &
                       "diagnosi energetica (A3 - tailored rating), " &
                       "considerando tutti gli interventi eventualmente " &
                       "eseguiti sull’edificio.")
        lmsg.AppendLine()
        lmsg.AppendLine("Diversamente, i fabbisogni necessari per " &
                       "il calcolo dei millesimi devono essere ricavati in " &
                       "condizioni standard (A2 - assett rating)")
        MsgBox(lmsg.ToString, MsgBoxStyle.Information, "help")
    End Sub

End Class
End Namespace
