''' <summary>
''' A user control that shows two month-by-month tables, bound to two grids, built from the ante or
''' post results of the current project, with the radio buttons choosing which set. New_Load reads
''' the chosen results and fills TabellaH and TabellaC with twelve month rows and a totals row. It
''' then sizes each grid to its rows and resizes the control to fit. Changing either radio button,
''' directly or through the two toggle buttons, reloads the tables. The pEsci flag stops that reload
''' while the control itself sets the radio buttons.
''' </summary>
Public Class ctrTabella
    Public Modificato As Boolean

    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)

    Public TabellaH As cl_tabella
    Public TabellaC As cl_tabella
    ''' <summary>
    ''' Starts True so CheckedChanged events raised during construction do not call New_Load;
    ''' initForm clears it once setup is done.
    ''' </summary>
    Private pEsci As Boolean = True

    ''' <summary>
    ''' True means RadioButton2, which selects RisultatiPost. The setter writes both buttons, and
    ''' each change that raises CheckedChanged triggers New_Load once pEsci is False.
    ''' </summary>
    Public Property Post() As Boolean
        Get
            Return RadioButton2.Checked
        End Get
        Set(ByVal Value As Boolean)
            RadioButton2.Checked = Value
            RadioButton1.Checked = Not (Value)
        End Set
    End Property
    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        Call initForm()


    End Sub
    Private Sub initForm()
        On Error Resume Next


        ' Sized for 13 rows: twelve months plus the totals row.
        Me.DataGridViewX1.Height = Me.DataGridViewX1.RowTemplate.Height * 13 + Me.DataGridViewX1.ColumnHeadersHeight + 1
        Me.DataGridViewX2.Height = Me.DataGridViewX2.RowTemplate.Height * 13 + Me.DataGridViewX1.ColumnHeadersHeight + 1

        pEsci = False

    End Sub
    ''' <summary>
    ''' Only clears the modified flag; nothing is written anywhere.
    ''' </summary>
    Public Sub Registra()
        Modificato = False

    End Sub
    Public Sub New_Load()

        On Error Resume Next

        ' The post option is usable only when the intervention type is positive.
        RadioButton2.Enabled = frmMain.ilProgetto.Sostenibilita_TipoIntervento > 0
        ' A post selection left over from an earlier state is forced back to ante. pEsci is raised
        ' around the change so the event does not start a nested reload; this call then continues
        ' with the ante results.
        If frmMain.ilProgetto.Sostenibilita_TipoIntervento = 0 And RadioButton2.Checked Then
            pEsci = True
            RadioButton1.Checked = True
            pEsci = False
        End If

        Dim r As ProgettoSostenibilita.clSostenibilita_Risultati
        If RadioButton1.Checked Then r = frmMain.ilProgetto.RisultatiAnte Else r = frmMain.ilProgetto.RisultatiPost

        ' With no results the grids keep whatever they showed before.
        If r Is Nothing Then
            Exit Sub
        End If
        Me.TabellaH = New cl_tabella
        Dim lRiga As cl_tabella_Riga

        For i As Integer = 0 To 11
            lRiga = New cl_tabella_Riga
            ' Formatting with N2 and converting back rounds each value to two decimals in the
            ' current culture.
            lRiga.Qtr = CType(r.QtrH(i).ToString("N2"), Single)
            lRiga.Qv = CType(r.QvH(i).ToString("N2"), Single)

            ' Qgn and QsO are filled only for months with a positive duration; other months keep
            ' the row's default values.
            If r.DurataH(i) > 0 Then
                lRiga.Qgn = CType(r.Qgn(i).ToString("N2"), Single)
                lRiga.QsO = CType(r.QsolO(i).ToString("N2"), Single)
                ' QsO is the sum of QsolO and QsolCop; the formatted string is implicitly
                ' converted to a number before adding.
                lRiga.QsO += r.QsolCop(i).ToString("N2")
            End If


            lRiga.QsA = CType(r.QsolA(i).ToString("N2"), Single)
            lRiga.Qnd = CType(r.Qhnd(i).ToString("N2"), Single)
            lRiga.mese = MonthName(i + 1, True)
            Me.TabellaH.Add(lRiga)
        Next

        ' The totals row sums the already rounded month values, so it agrees with the figures
        ' shown, and is then rounded again.
        lRiga = New cl_tabella_Riga 'totali

        lRiga.mese = "tot"
        For Each lriga1 As cl_tabella_Riga In Me.TabellaH
            lRiga.Qtr += lriga1.Qtr
            lRiga.Qv += lriga1.Qv
            lRiga.Qgn += lriga1.Qgn
            lRiga.QsO += lriga1.QsO
            lRiga.QsA += lriga1.QsA
            lRiga.Qnd += lriga1.Qnd


        Next
        lRiga.Qtr = CType(lRiga.Qtr.ToString("N2"), Single)
        lRiga.Qv = CType(lRiga.Qv.ToString("N2"), Single)
        lRiga.Qgn = CType(lRiga.Qgn.ToString("N2"), Single)
        lRiga.QsO = CType(lRiga.QsO.ToString("N2"), Single)
        lRiga.QsA = CType(lRiga.QsA.ToString("N2"), Single)
        lRiga.Qnd = CType(lRiga.Qnd.ToString("N2"), Single)

        Me.TabellaH.Add(lRiga)
        ' Clearing DataSource first makes the grid rebind and rebuild its columns from the new
        ' list.
        Me.DataGridViewX1.DataSource = Nothing
        Me.DataGridViewX1.DataSource = Me.TabellaH
        Me.DataGridViewX1.RowHeadersVisible = False
        Me.DataGridViewX1.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        For Each gcola As DataGridViewColumn In Me.DataGridViewX1.Columns

            gcola.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            gcola.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

        Next

        DataGridViewX1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Index 12 is the totals row, which is shown in italics.
        Me.DataGridViewX1.Rows(12).DefaultCellStyle.Font = New Font("segoe ui", 8, FontStyle.Italic)
        Dim h As Single
        ' The grid height is the sum of the real row heights plus the header and one pixel. For
        ' example, 13 rows of 22 pixels and a 23-pixel header give 286 + 23 + 1 = 310.
        For Each lRow As DataGridViewRow In Me.DataGridViewX1.Rows
            h += lRow.Height
            If lRow.Index = 12 Then
                lRow.DefaultCellStyle.Font = New Font("segoe ui", 8, FontStyle.Italic)
            End If

        Next


        h += Me.DataGridViewX1.ColumnHeadersHeight + 1
        Me.DataGridViewX1.Height = CInt(h)


        ' Same steps as the first table, but with the C arrays and DurataC. Qgn, QsolO, QsolCop
        ' and QsolA are the same arrays the first table reads.
        Me.TabellaC = New cl_tabella

        For i As Integer = 0 To 11
            lRiga = New cl_tabella_Riga
            lRiga.Qtr = CType(r.QtrC(i).ToString("N2"), Single)
            lRiga.Qv = CType(r.QvC(i).ToString("N2"), Single)

            If r.DurataC(i) > 0 Then
                lRiga.Qgn = CType(r.Qgn(i).ToString("N2"), Single)
                lRiga.QsO = CType(r.QsolO(i).ToString("N2"), Single)
                lRiga.QsO += r.QsolCop(i).ToString("N2")
            End If


            lRiga.QsA = CType(r.QsolA(i).ToString("N2"), Single)
            lRiga.Qnd = CType(r.Qcnd(i).ToString("N2"), Single)
            lRiga.mese = MonthName(i + 1, True)
            Me.TabellaC.Add(lRiga)
        Next
        lRiga = New cl_tabella_Riga 'totali

        lRiga.mese = "tot"
        For Each lriga1 As cl_tabella_Riga In Me.TabellaC
            lRiga.Qtr += lriga1.Qtr
            lRiga.Qv += lriga1.Qv
            lRiga.Qgn += lriga1.Qgn
            lRiga.QsO += lriga1.QsO
            lRiga.QsA += lriga1.QsA
            lRiga.Qnd += lriga1.Qnd


        Next

        lRiga.Qtr = CType(lRiga.Qtr.ToString("N2"), Single)
        lRiga.Qv = CType(lRiga.Qv.ToString("N2"), Single)
        lRiga.Qgn = CType(lRiga.Qgn.ToString("N2"), Single)
        lRiga.QsO = CType(lRiga.QsO.ToString("N2"), Single)
        lRiga.QsA = CType(lRiga.QsA.ToString("N2"), Single)
        lRiga.Qnd = CType(lRiga.Qnd.ToString("N2"), Single)

        Me.TabellaC.Add(lRiga)
        Me.DataGridViewX2.DataSource = Nothing
        Me.DataGridViewX2.DataSource = Me.TabellaC
        Me.DataGridViewX2.RowHeadersVisible = False
        Me.DataGridViewX2.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        For Each gcola As DataGridViewColumn In Me.DataGridViewX2.Columns

            gcola.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            gcola.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

        Next

        Me.DataGridViewX2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewX2.Rows(12).DefaultCellStyle.Font = New Font("segoe ui", 8, FontStyle.Italic)

        h = 0
        For Each lRow As DataGridViewRow In Me.DataGridViewX2.Rows
            h += lRow.Height
            If lRow.Index = 12 Then
                lRow.DefaultCellStyle.Font = New Font("segoe ui", 8, FontStyle.Italic)
            End If
        Next


        h += DataGridViewX2.ColumnHeadersHeight + 1
        DataGridViewX2.Height = CInt(h)

        Modificato = False
        ' Runs after both grids have their final heights, so the control fits the taller content.
        Call RicalcolaLayout()

        Me.Label1.TextAlign = ContentAlignment.BottomLeft
        Me.Label2.TextAlign = ContentAlignment.BottomLeft

    End Sub
    ''' <summary>
    ''' Sets the control height to the lowest bottom edge among visible child controls plus 10. For
    ''' example, a grid with Top 40 and Height 310 ends at 350, giving a height of 360.
    ''' </summary>
    Public Sub RicalcolaLayout()
        On Error Resume Next
        Dim maxTop As Single
        With Me

            For k As Integer = 0 To .Controls.Count - 1
                If Not .Controls.Item(k).Visible Then Continue For
                maxTop = Math.Max(maxTop, .Controls.Item(k).Top + .Controls.Item(k).Height)
            Next

            maxTop += 10
            .Height = CInt(maxTop)

        End With
    End Sub

    ''' <summary>
    ''' Serves both buttons. Switching the selection unchecks one button and checks the other, so
    ''' this can run twice for one switch.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged, RadioButton1.CheckedChanged
        If pEsci Then Exit Sub
        Call Me.New_Load()

    End Sub

    ''' <summary>
    ''' ButtonX1 selects the ante results and ButtonX2 the post results. The reload comes from the
    ''' radio button's CheckedChanged, so nothing reloads if that button is already checked.
    ''' </summary>
    Private Sub ButtonX1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX1.Click, ButtonX2.Click
        On Error Resume Next
        Dim b As Boolean = sender Is ButtonX1
        ButtonX1.Checked = b
        ButtonX2.Checked = Not (b)
        If b Then RadioButton1.Checked = True Else RadioButton2.Checked = True
    End Sub
End Class
