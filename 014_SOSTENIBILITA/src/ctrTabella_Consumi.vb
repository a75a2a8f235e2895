''' <summary>
''' Builds a three-row consumption table from the current project's before and after results and
''' binds it to a grid. The rows hold pre values, post values and the percentage change for each
''' fuel. Nothing shows until New_Load runs; it rebuilds tabellaConsumi from scratch, styles the
''' columns, then resizes the control to fit exactly three rows. Errors while loading or sizing are
''' skipped rather than raised.
''' </summary>
Public Class ctrTabella_Consumi

    ''' <summary>
    ''' Set to False at the end of New_Load, so a freshly loaded table counts as unmodified.
    ''' </summary>
    Public Modificato As Boolean
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public tabellaConsumi As cl_tabellaConsumi
    Private pEsci As Boolean

    Private Sub initForm()
        On Error Resume Next
        ' The grid is sized for the three rows New_Load adds plus the header. The control's height
        ' is then the sum of its panels and title, plus a 20-pixel margin.
        Me.DataGridViewX1.Height = 3 * Me.DataGridViewX1.RowTemplate.Height + Me.DataGridViewX1.ColumnHeadersHeight + 1
        Me.Height = Me.PanelInfo.Height + Me.PanelGriglia.Height + Me.CtrRisultati_Titolo1.Height + 20
    End Sub

    ''' <summary>
    ''' Returns the change from v1 to v2 as signed whole-percent text; for example v1=200 and v2=150
    ''' gives CInt(100*(-50/200)) = -25, shown as "-25 %". A zero on only one side gives "+100%" or
    ''' "-100%", and both zero gives "-".
    ''' </summary>
    Public Shared Function CalcolaDelta(ByVal v1 As Single, ByVal v2 As Single) As String
        Dim s As String
        If v1 = 0 And v2 <> 0 Then
            s = "+100%"
        ElseIf v1 <> 0 And v2 = 0 Then
            s = "-100%"
        ElseIf v1 <> 0 And v2 <> 0 Then
            s = CInt(100 * ((v2 - v1) / v1)).ToString("N0")
            ' Zero and positive results get a plus sign, so equal non-zero inputs give "+0 %".
            If s.Substring(0, 1) <> "-" Then s = "+" & s
            s = s & " %"
        Else
            s = "-"
        End If
        CalcolaDelta = s
    End Function

    ''' <summary>
    ''' Reads both result sets from frmMain.ilProgetto and replaces any previous table instead of
    ''' appending to it.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        Dim riga As cl_tabella_Riga_Consumo
        Me.tabellaConsumi = New cl_tabellaConsumi

        riga = New cl_tabella_Riga_Consumo
        riga.Stato = "pre"
        riga.Metano = frmMain.ilProgetto.RisultatiAnte.Consumo_Metano.ToString("N2")
        riga.Biomassa = frmMain.ilProgetto.RisultatiAnte.Consumo_Biomassa.ToString("N2")
        riga.GPL = frmMain.ilProgetto.RisultatiAnte.Consumo_GPL.ToString("N2")
        riga.Gasolio = frmMain.ilProgetto.RisultatiAnte.Consumo_Gasolio.ToString("N2")
        riga.Elettricità = frmMain.ilProgetto.RisultatiAnte.Consumo_EnEl.ToString("N2")
        Me.tabellaConsumi.Add(riga)

        riga = New cl_tabella_Riga_Consumo
        riga.Stato = "post"
        riga.Metano = frmMain.ilProgetto.RisultatiPost.Consumo_Metano.ToString("N2")
        riga.Biomassa = frmMain.ilProgetto.RisultatiPost.Consumo_Biomassa.ToString("N2")
        riga.GPL = frmMain.ilProgetto.RisultatiPost.Consumo_GPL.ToString("N2")
        riga.Gasolio = frmMain.ilProgetto.RisultatiPost.Consumo_Gasolio.ToString("N2")
        riga.Elettricità = frmMain.ilProgetto.RisultatiPost.Consumo_EnEl.ToString("N2")
        Me.tabellaConsumi.Add(riga)

        riga = New cl_tabella_Riga_Consumo
        riga.Stato = "var %"
        ' The change row works from the raw numbers, not the N2 strings used in the first two
        ' rows.
        riga.Metano = CalcolaDelta(frmMain.ilProgetto.RisultatiAnte.Consumo_Metano, frmMain.ilProgetto.RisultatiPost.Consumo_Metano)
        riga.Biomassa = CalcolaDelta(frmMain.ilProgetto.RisultatiAnte.Consumo_Biomassa, frmMain.ilProgetto.RisultatiPost.Consumo_Biomassa)
        riga.GPL = CalcolaDelta(frmMain.ilProgetto.RisultatiAnte.Consumo_GPL, frmMain.ilProgetto.RisultatiPost.Consumo_GPL)
        riga.Gasolio = CalcolaDelta(frmMain.ilProgetto.RisultatiAnte.Consumo_Gasolio, frmMain.ilProgetto.RisultatiPost.Consumo_Gasolio)
        riga.Elettricità = CalcolaDelta(frmMain.ilProgetto.RisultatiAnte.Consumo_EnEl, frmMain.ilProgetto.RisultatiPost.Consumo_EnEl)
        Me.tabellaConsumi.Add(riga)

        ' Clearing the source first makes the grid rebind to the new list and regenerate its
        ' columns.
        Me.DataGridViewX1.DataSource = Nothing
        Me.DataGridViewX1.DataSource = Me.tabellaConsumi
        Me.DataGridViewX1.RowHeadersVisible = False
        Me.DataGridViewX1.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        Dim col As DataGridViewColumn
        For Each col In Me.DataGridViewX1.Columns
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        Next
        Me.DataGridViewX1.Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' Centres the headers of the first six generated columns.
        For c = 0 To 5
            Me.DataGridViewX1.Columns.Item(c).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        Me.initForm()
        Me.Modificato = False
    End Sub


End Class
