' A dialog for choosing a ground reflectance (albedo) value for each of the twelve months of a
' project, and writing those choices back into the project. The constructor stores the project,
' builds the grid and the list of albedo strings, then loads the project's monthly values into the
' grid. OK converts each month's cell text back to the enum and stores it; Cancel closes without
' writing anything. The shared itemsALBEDO list feeds both the apply-to-all combo and every month
' cell's drop-down. Every method uses On Error Resume Next, so a failing statement is skipped
' silently.
Option Strict Off
Option Explicit On
Public Class frmOpzioni_UNI_2013
    Inherits RensaTra.LogicalForm
    ''' <summary>
    ''' Supplied by the constructor. MostraRiflettanza reads it, and only RegistraRiflettanza writes
    ''' to it, when OK is pressed.
    ''' </summary>
    Private progettoCorrente As Archivi.clProgetto
    ''' <summary>
    ''' Display strings for the albedo enum values, kept in the order they are added in
    ''' initGridGenerazione. The same collection is the choice list of each month cell and the
    ''' source of the combo items.
    ''' </summary>
    Private itemsALBEDO As New System.Collections.Specialized.StringCollection
    Private Sub initGridGenerazione()
        On Error Resume Next

        Dim _
                i As Integer
        '-------------------------------------
        'visualizzo le riflettanze
        '-------------------------------------
        itemsALBEDO.Clear()
        ' These sixteen values are the only ones offered for selection in both the combo and the
        ' grid. A new enum value must be added here to become selectable.
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a012))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a012c))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a015))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a018c))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a020c))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a022c))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a024))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a028c))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a030))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a035))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a048))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a052))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a057))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a086))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a090))
        itemsALBEDO.Add(Archivi.clProgetto.Albedo_FromENUM_ToStringa(Archivi.clProgetto.E_ALBEDO.a096))

        cmbAlbedo.Items.Clear()
        For i = 0 To itemsALBEDO.Count - 1
            cmbAlbedo.Items.Add(itemsALBEDO(i))
        Next

        Strumenti.Griglia.initGriglia(GridRiflettanza, Color.WhiteSmoke, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(GridRiflettanza)
        Strumenti.Griglia.GrigliaDefaultAlignLeft(GridRiflettanza)
        GridRiflettanza.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.NextCell

        GridRiflettanza.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        GridRiflettanza.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic

        GridRiflettanza.HScroll = False
        GridRiflettanza.AutoScrolling = ScrollBars.Vertical
        ' Column 0 holds the month names and column 1 holds the albedo value.
        GridRiflettanza.ColCount = 1

        ' Rows 1 to 12 are the months and row 0 is the header. For example, row 3 is month 3.
        GridRiflettanza.RowCount = 12
        GridRiflettanza.DefaultRowHeight = 22

        ''riflettanze

        GridRiflettanza.Item(0, 1).Enabled = False
        GridRiflettanza.Item(0, 1).Clickable = False
        GridRiflettanza.Item(0, 1).Text = My.Resources.Riflettanza.ToUpper


        ' MonthName gives the name in the current culture. The name cells are disabled, so only
        ' column 1 can be edited.
        For i = 1 To 12
            ''ORIZZONTALI
            GridRiflettanza.Item(i, 0).Text = MonthName(i, False)
            GridRiflettanza.Item(i, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dotted, Color.Silver)
            GridRiflettanza.Item(i, 0).Enabled = False
        Next

        GridRiflettanza.Item(0, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dotted, Color.Silver)

        GridRiflettanza.Item(0, 0).Text = My.Resources.Mese.ToUpper
        GridRiflettanza.Item(0, 0).Font.Bold = True
        GridRiflettanza.Item(0, 0).TextColor = Color.Gray
        GridRiflettanza.Item(0, 1).Font.Bold = True
        GridRiflettanza.Item(0, 1).TextColor = Color.Gray
        ' An exclusive drop-down limits each cell to entries from its choice list, so the text can
        ' be converted back by Albedo_FromStringa_ToENUM.
        GridRiflettanza.ColStyles(1).CellType = "ComboBox"
        GridRiflettanza.ColStyles(1).CellValue = "Text"
        GridRiflettanza.ColStyles(1).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive
        GridRiflettanza.ColStyles(1).CellAppearance = Syncfusion.Windows.Forms.Grid.GridCellAppearance.Flat

        GridRiflettanza.RowStyles(0).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Dotted, Color.Silver)
        GridRiflettanza.RowStyles(0).Enabled = False

        ' Splits the grid width 1:3 between the two columns. The split uses the width at build
        ' time and is not recomputed on resize.
        GridRiflettanza.ColWidths(0) = GridRiflettanza.Width / 4
        GridRiflettanza.ColWidths(1) = GridRiflettanza.Width / 4 * 3
        GridRiflettanza.Font = Strumenti.Programma.fontNuovo
        GridRiflettanza.HScrollBar.Minimum = 1
        GridRiflettanza.Refresh()
    End Sub
    Private Sub RegistraRiflettanza()
        On Error Resume Next
        Dim i As Integer
        Dim sAlbedo As String

        For i = 1 To 12
            sAlbedo = GridRiflettanza.Item(i, 1).Text
            ' Grid row i maps to zero-based index i - 1. For example, row 1 (January) is stored at
            ' Albedo_Mensile(0).
            progettoCorrente.Albedo_Mensile(i - 1) = Archivi.clProgetto.Albedo_FromStringa_ToENUM(sAlbedo)
        Next

    End Sub
    Private Sub MostraRiflettanza()
        On Error Resume Next
        Dim i As Integer
        Dim e_albedo As Archivi.clProgetto.E_ALBEDO
        Dim sAlbedo As String

        ' BeginUpdate and EndUpdate wrap the twelve cell writes so the grid repaints once instead
        ' of after each write.
        GridRiflettanza.BeginUpdate()
        For i = 1 To 12
            ' Each cell is given the same itemsALBEDO collection, so all months offer the same
            ' options.
            GridRiflettanza.Item(i, 1).ChoiceList = itemsALBEDO
            e_albedo = progettoCorrente.Albedo_Mensile(i - 1)
            sAlbedo = Archivi.clProgetto.Albedo_FromENUM_ToStringa(e_albedo)
            GridRiflettanza.Item(i, 1).Text = sAlbedo
        Next
        GridRiflettanza.EndUpdate()
        GridRiflettanza.Refresh()
    End Sub
    Public Sub New(ByVal _progettoCorrente As Archivi.clProgetto)
        MyBase.New()
        ' Viene chiamata da Progettazione Windows Form.
        InitializeComponent()

        ' Must be set before MostraRiflettanza, which reads it. initGridGenerazione must run first
        ' so that itemsALBEDO and the grid rows exist before values are loaded.
        progettoCorrente = _progettoCorrente

        initGridGenerazione()
        MostraRiflettanza()
    End Sub
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        On Error Resume Next

        ' The project is changed only here. Cancelling or closing the window leaves the monthly
        ' values as they were.
        RegistraRiflettanza()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        On Error Resume Next
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub cmbAlbedo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAlbedo.SelectedIndexChanged
        On Error Resume Next
        Dim i As Integer

        ' Selecting a combo entry asks whether to copy its text into all twelve month cells.
        ' Answering No leaves the grid unchanged. In either case the project is updated only when
        ' OK is pressed.
        If MsgBox(String.Format(My.Resources.Assegno_il_valore_0_a_tutti_i_, cmbAlbedo.Text), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
            For i = 1 To 12
                GridRiflettanza.Item(i, 1).Text = cmbAlbedo.Text
            Next
        End If
    End Sub
End Class
