' Works out the on-site exchange (scambio sul posto) of a photovoltaic plant month by month and
' shows it in three grids. The grids hold energy balances, prices and values. The energy rows are
' rebuilt from the plant's monthly load and converted energy. The price rows are read from the
' plant's ScambioSulPosto object. Calcola then multiplies prices by the withdrawn and injected
' energy and writes the yearly totals to text boxes, and Registra copies those boxes and the
' prices back into ScambioSulPosto. The host is expected to call New_Load once the plant data is
' ready, which also unlocks the TextChanged handlers.
Imports TERMOLOG.Strumenti


Namespace TERMOLOG.Solare
Public Class ctrFotovoltaicoSSP

    ''' <summary>
    ''' Energy table: six rows in a fixed order (load, production, self-consumption, withdrawal,
    ''' injection, excess) that the other methods address only by row index.
    ''' </summary>
    Dim pDataTableGen As DataTable
    ''' <summary>
    ''' Price table: row 0 is multiplied by withdrawal and row 1 by injection in calcola.
    ''' </summary>
    Dim pDataTablePrz As DataTable
    Dim pDataTableVal As DataTable
    ''' <summary>
    ''' Starts True so the text box handlers ignore changes while New_Load fills the boxes; New_Load
    ''' sets it to False only after its own calcola and Registra have run.
    ''' </summary>
    Dim pEsci As Boolean = True

    ''' <summary>
    ''' Builds the three tables and binds them before any plant data is read, so every cell starts
    ''' at zero; On Error Resume Next lets each failing statement be skipped while the rest still
    ''' run.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        pDataTableGen = CreaTabellaPrincipale()
        pDataTablePrz = CreaTabellaPrezzi()
        pDataTableVal = CreaTabellaRicavi()

        DataGridViewX1.DataSource = pDataTableGen
        DataGridViewX2.DataSource = pDataTablePrz
        DataGridViewX3.DataSource = pDataTableVal
        DataGridViewX1.BorderStyle = BorderStyle.None
        DataGridViewX2.BorderStyle = BorderStyle.None
        DataGridViewX3.BorderStyle = BorderStyle.None
        SistemaColonne()
    End Sub

    ''' <summary>
    ''' Every table has a text column Descrizione at index 0 followed by twelve Double columns, so
    ''' month c always sits at column index c.
    ''' </summary>
    Private Shared Function CreaTabellaPrincipale() As DataTable
        Dim dIncentivi As DataTable
        Dim dColonna As DataColumn
        Dim pCount As Integer
        Dim pRiga As DataRow

        dIncentivi = New DataTable

        dColonna = New DataColumn
        dColonna.DataType = System.Type.GetType("System.String")
        dColonna.ColumnName = "Descrizione"
        dIncentivi.Columns.Add(dColonna)

        For pCount = 1 To 12
            dColonna = New DataColumn
            dColonna.DataType = System.Type.GetType("System.Double")
            ' Column names are the abbreviated month names of the current culture, so code
            ' elsewhere reaches months by index rather than by name.
            dColonna.ColumnName = MonthName(pCount, True)
            dIncentivi.Columns.Add(dColonna)
        Next

        Dim selettore As String = ""

        For selettore2 As Integer = 1 To 6
            Select Case selettore2
                Case 1 : selettore = "Consumi"
                Case 2 : selettore = "Producibilità"
                Case 3 : selettore = "Autoconsumo"
                Case 4 : selettore = "Prelievo"
                Case 5 : selettore = "Immissione"
                Case 6 : selettore = "Eccedenza"
            End Select

            pRiga = dIncentivi.NewRow()
            pRiga.Item("Descrizione") = selettore

            For pCount = 1 To 12
                pRiga.Item(MonthName(pCount, True)) = 0
            Next

            dIncentivi.Rows.Add(pRiga)
        Next

        Return dIncentivi
    End Function

    ''' <summary>
    ''' Same layout as the energy table, with only the two price rows.
    ''' </summary>
    Private Shared Function CreaTabellaPrezzi() As DataTable
        Dim dIncentivi As DataTable
        Dim dColonna As DataColumn
        Dim pCount As Integer
        Dim pRiga As DataRow

        dIncentivi = New DataTable

        dColonna = New DataColumn
        dColonna.DataType = System.Type.GetType("System.String")
        dColonna.ColumnName = "Descrizione"
        dIncentivi.Columns.Add(dColonna)

        For pCount = 1 To 12
            dColonna = New DataColumn
            dColonna.DataType = System.Type.GetType("System.Double")
            dColonna.ColumnName = MonthName(pCount, True)
            dIncentivi.Columns.Add(dColonna)
        Next

        Dim selettore As String = ""

        For selettore2 As Integer = 1 To 2
            Select Case selettore2
                Case 1 : selettore = "Prezzo unico Pun,m"
                Case 2 : selettore = "Prezzo zonale orario di mercato"
            End Select

            pRiga = dIncentivi.NewRow()
            pRiga.Item("Descrizione") = selettore

            For pCount = 1 To 12
                pRiga.Item(MonthName(pCount, True)) = 0
            Next

            dIncentivi.Rows.Add(pRiga)
        Next

        Return dIncentivi
    End Function

    ''' <summary>
    ''' Same layout again, holding the monthly cost of withdrawal and the value of injection that
    ''' calcola computes.
    ''' </summary>
    Private Shared Function CreaTabellaRicavi() As DataTable
        Dim dIncentivi As DataTable
        Dim dColonna As DataColumn
        Dim pCount As Integer
        Dim pRiga As DataRow


        dIncentivi = New DataTable

        dColonna = New DataColumn
        dColonna.DataType = System.Type.GetType("System.String")
        dColonna.ColumnName = "Descrizione"
        dIncentivi.Columns.Add(dColonna)

        For pCount = 1 To 12
            dColonna = New DataColumn
            dColonna.DataType = System.Type.GetType("System.Double")
            dColonna.ColumnName = MonthName(pCount, True)
            dIncentivi.Columns.Add(dColonna)
        Next

        Dim selettore As String = ""

        For selettore2 As Integer = 1 To 2
            Select Case selettore2
                Case 1 : selettore = "Onere energia OE"
                Case 2 : selettore = "Controvalore energia immessa CEI"
            End Select

            pRiga = dIncentivi.NewRow()
            pRiga.Item("Descrizione") = selettore

            For pCount = 1 To 12
                pRiga.Item(MonthName(pCount, True)) = 0
            Next

            dIncentivi.Rows.Add(pRiga)
        Next

        Return dIncentivi
    End Function

    ''' <summary>
    ''' Fixed order: the tables are filled first, then the boxes get the stored values, calcola
    ''' overwrites the computed ones, and Registra saves them back.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        MostraCarichi()

        txtAutoconsumo.Text = impiantoSolareF.ScambioSulPosto.Autoconsumo
        txtcei.Text = impiantoSolareF.ScambioSulPosto.Cei
        txtCRA.Text = impiantoSolareF.ScambioSulPosto.Cra
        txtCS.Text = impiantoSolareF.ScambioSulPosto.Cs
        txtCusf.Text = impiantoSolareF.ScambioSulPosto.Cusf
        txtEs.Text = impiantoSolareF.ScambioSulPosto.Es
        txtOe.Text = impiantoSolareF.ScambioSulPosto.Oe

        calcola()
        Registra()

        pEsci = False
    End Sub

    ''' <summary>
    ''' Creates an empty ScambioSulPosto when none exists, so later reads and writes have an object
    ''' to use.
    ''' </summary>
    Private Sub MostraCarichi()
        On Error Resume Next

        If impiantoSolareF.ScambioSulPosto Is Nothing Then
            impiantoSolareF.ScambioSulPosto = New TERMOLOG.Archivi.Solare.clScambioSulPostoPhv
        End If

        ' Autoconsumo is a percentage applied to the monthly overlap of load and production.
        Dim ae = impiantoSolareF.ScambioSulPosto.Autoconsumo

        For c = 1 To 12
            pDataTableGen.Rows(0).Item(c) = impiantoSolareF.CaricoElettricoMensile(c)
            pDataTableGen.Rows(1).Item(c) = impiantoSolareF.EnergiaCaptataConvertita(c)
            ' Self-consumption is min(load, production) * ae / 100; with load 500, production 800
            ' and ae 70 it gives 500 / 100 * 70 = 350.
            If impiantoSolareF.CaricoElettricoMensile(c) < impiantoSolareF.EnergiaCaptataConvertita(c) Then
                pDataTableGen.Rows(2).Item(c) = impiantoSolareF.CaricoElettricoMensile(c)
            Else
                pDataTableGen.Rows(2).Item(c) = impiantoSolareF.EnergiaCaptataConvertita(c)
            End If
            pDataTableGen.Rows(2).Item(c) /= 100
            pDataTableGen.Rows(2).Item(c) *= ae

            ' Withdrawal is clamped at zero. In the example it is 500 - 350 = 150.
            pDataTableGen.Rows(3).Item(c) = pDataTableGen.Rows(0).Item(c) - pDataTableGen.Rows(2).Item(c) 'Prelievo
            If pDataTableGen.Rows(3).Item(c) < 0 Then pDataTableGen.Rows(3).Item(c) = 0

            ' Injection is not clamped: 800 - 350 = 450. Excess is injection minus withdrawal, 450
            ' - 150 = 300, and turns negative when withdrawal is larger.
            pDataTableGen.Rows(4).Item(c) = pDataTableGen.Rows(1).Item(c) - pDataTableGen.Rows(2).Item(c) 'Immissione
            pDataTableGen.Rows(5).Item(c) = pDataTableGen.Rows(4).Item(c) - pDataTableGen.Rows(3).Item(c) 'Eccedenza
        Next

        For c = 1 To 12
            ' The stored price arrays are zero-based, hence c - 1 against the one-based month
            ' columns.
            pDataTablePrz.Rows(0).Item(c) = impiantoSolareF.ScambioSulPosto.Punm(c - 1)
            pDataTablePrz.Rows(1).Item(c) = impiantoSolareF.ScambioSulPosto.Przm(c - 1)
        Next
    End Sub

    ''' <summary>
    ''' Text box contents go into the properties by implicit conversion. Under On Error Resume Next,
    ''' a box that cannot convert leaves its property unchanged while the other assignments still
    ''' run.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        impiantoSolareF.ScambioSulPosto.Autoconsumo = txtAutoconsumo.Text
        impiantoSolareF.ScambioSulPosto.Cei = txtcei.Text
        impiantoSolareF.ScambioSulPosto.Cra = txtCRA.Text
        impiantoSolareF.ScambioSulPosto.Cs = txtCS.Text
        impiantoSolareF.ScambioSulPosto.Cusf = txtCusf.Text
        impiantoSolareF.ScambioSulPosto.Es = txtEs.Text
        impiantoSolareF.ScambioSulPosto.Oe = txtOe.Text
        ' Saves prices typed in the grid so they persist with the plant data.
        For c = 1 To 12
            impiantoSolareF.ScambioSulPosto.Punm(c - 1) = pDataTablePrz.Rows(0).Item(c)
            impiantoSolareF.ScambioSulPosto.Przm(c - 1) = pDataTablePrz.Rows(1).Item(c)
        Next
    End Sub

    ''' <summary>
    ''' Repeats the energy balance of MostraCarichi so that a change of Autoconsumo or of the plant
    ''' data is reflected before the values are computed.
    ''' </summary>
    Public Sub calcola()
        On Error Resume Next

        Dim oe = 0.0#
        Dim cei = 0.0#
        Dim cra = 0.0#
        Dim es = 0.0#
        Dim ae = impiantoSolareF.ScambioSulPosto.Autoconsumo

        For c = 1 To 12
            pDataTableGen.Rows(0).Item(c) = impiantoSolareF.CaricoElettricoMensile(c)
            pDataTableGen.Rows(1).Item(c) = impiantoSolareF.EnergiaCaptataConvertita(c)
            If impiantoSolareF.CaricoElettricoMensile(c) < impiantoSolareF.EnergiaCaptataConvertita(c) Then
                pDataTableGen.Rows(2).Item(c) = impiantoSolareF.CaricoElettricoMensile(c)
            Else
                pDataTableGen.Rows(2).Item(c) = impiantoSolareF.EnergiaCaptataConvertita(c)
            End If
            pDataTableGen.Rows(2).Item(c) /= 100
            pDataTableGen.Rows(2).Item(c) *= ae

            pDataTableGen.Rows(3).Item(c) = pDataTableGen.Rows(0).Item(c) - pDataTableGen.Rows(2).Item(c) 'Prelievo
            If pDataTableGen.Rows(3).Item(c) < 0 Then pDataTableGen.Rows(3).Item(c) = 0

            pDataTableGen.Rows(4).Item(c) = pDataTableGen.Rows(1).Item(c) - pDataTableGen.Rows(2).Item(c) 'Immissione
            pDataTableGen.Rows(5).Item(c) = pDataTableGen.Rows(4).Item(c) - pDataTableGen.Rows(3).Item(c) 'Eccedenza
        Next

        ' OE for a month is the row-0 price times withdrawal, and CEI is the row-1 price times
        ' injection. The sums cra and es are yearly withdrawal and injection in energy units.
        For c = 1 To 12
            pDataTableVal.Rows(0).Item(c) = pDataTablePrz.Rows(0).Item(c) * pDataTableGen.Rows(3).Item(c)
            pDataTableVal.Rows(1).Item(c) = pDataTablePrz.Rows(1).Item(c) * pDataTableGen.Rows(4).Item(c)

            oe += pDataTableVal.Rows(0).Item(c)
            cei += pDataTableVal.Rows(1).Item(c)

            cra += pDataTableGen.Rows(3).Item(c)
            es += pDataTableGen.Rows(4).Item(c)
        Next

        txtOe.Text = oe.ToString("N2")
        txtcei.Text = cei.ToString("N2")
        ' The exchanged energy is the smaller of yearly withdrawal and yearly injection.
        txtEs.Text = Math.Min(cra, es).ToString("N2")

        ' CS is min(oe, cei) plus Cusf times the exchanged energy. With oe 100, cei 250, cra 1200,
        ' es 1500 and Cusf 0.05, it gives 100 + 0.05 * 1200 = 160. If txtCusf cannot convert to
        ' Double, this statement is skipped and txtCS keeps its previous text.
        txtCS.Text = (Math.Min(oe, cei) + CType(txtCusf.Text, Double) * Math.Min(cra, es)).ToString("N2")

        ' CRA is the surplus of CEI over OE and never goes below zero; in the example it is 250 -
        ' 100 = 150.
        If (cei - oe) >= 0 Then
            txtCRA.Text = (cei - oe).ToString("N2")
        Else
            txtCRA.Text = 0.ToString("N2")
        End If


    End Sub

    ''' <summary>
    ''' Lays out all three grids alike so their month columns line up; it is called again on Load
    ''' and on Click because it depends on the current control size.
    ''' </summary>
    Private Sub SistemaColonne()
        On Error Resume Next

        Dim pStyle As DataGridViewCellStyle

        'Stile colonne
        pStyle = New DataGridViewCellStyle
        pStyle.BackColor = Color.Silver
        pStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        pStyle.Font = Programma.fontNuovoPiccolo
        DataGridViewX1.ColumnHeadersDefaultCellStyle = pStyle
        DataGridViewX2.ColumnHeadersDefaultCellStyle = pStyle
        DataGridViewX3.ColumnHeadersDefaultCellStyle = pStyle


        'Stile righe
        pStyle = New DataGridViewCellStyle
        pStyle.Font = Programma.fontNuovoPiccolo
        DataGridViewX1.RowsDefaultCellStyle = pStyle
        DataGridViewX2.RowsDefaultCellStyle = pStyle
        DataGridViewX3.RowsDefaultCellStyle = pStyle

        Dim SizeSx As Integer
        Dim pLarghezzaCol As Object
        ' The first column gets 270 pixels and the twelve months share the rest, less 2 more; a
        ' width of 992 gives (992 - 272) / 12 = 60 each.
        pLarghezzaCol = (DataGridViewX1.Width - 272) / 12

        For c = 1 To 13
            If c = 1 Then
                DataGridViewX1.Columns(c - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridViewX2.Columns(c - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridViewX3.Columns(c - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                SizeSx = 270
            Else
                DataGridViewX1.Columns(c - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridViewX2.Columns(c - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridViewX3.Columns(c - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridViewX1.Columns(c - 1).DefaultCellStyle.Format = "#,##0.00"
                ' Prices show six decimals, energies and values two.
                DataGridViewX2.Columns(c - 1).DefaultCellStyle.Format = "#,##0.000000"
                DataGridViewX3.Columns(c - 1).DefaultCellStyle.Format = "#,##0.00"
                SizeSx = pLarghezzaCol
            End If

            DataGridViewX1.Columns(c - 1).Width = SizeSx
            DataGridViewX2.Columns(c - 1).Width = SizeSx
            DataGridViewX3.Columns(c - 1).Width = SizeSx
        Next c

        Dim pAltezzaRig As Object
        ' Rows split the space below the header evenly, and the first row is one pixel shorter.
        ' With a height of 200, a header of 26 and 6 rows, each row is 29 and the first is 28.
        pAltezzaRig = (DataGridViewX1.Height - DataGridViewX1.ColumnHeadersHeight) / DataGridViewX1.Rows.Count
        For c = 0 To DataGridViewX1.Rows.Count - 1
            DataGridViewX1.Rows(c).Height = pAltezzaRig - IIf(c = 0, 1, 0)
        Next c

        pAltezzaRig = (DataGridViewX2.Height - DataGridViewX2.ColumnHeadersHeight) / DataGridViewX2.Rows.Count
        For c = 0 To DataGridViewX2.Rows.Count - 1
            DataGridViewX2.Rows(c).Height = pAltezzaRig - IIf(c = 0, 1, 0)
        Next c

        pAltezzaRig = (DataGridViewX3.Height - DataGridViewX3.ColumnHeadersHeight) / DataGridViewX3.Rows.Count
        For c = 0 To DataGridViewX3.Rows.Count - 1
            DataGridViewX3.Rows(c).Height = pAltezzaRig - IIf(c = 0, 1, 0)
        Next c

        DataGridViewX1.GridColor = Color.FromArgb(230, 230, 230)
        DataGridViewX2.GridColor = Color.FromArgb(230, 230, 230)
        DataGridViewX3.GridColor = Color.FromArgb(230, 230, 230)

        DataGridViewX1.CellBorderStyle = DataGridViewCellBorderStyle.Single
        DataGridViewX2.CellBorderStyle = DataGridViewCellBorderStyle.Single
        DataGridViewX3.CellBorderStyle = DataGridViewCellBorderStyle.Single
    End Sub

    ''' <summary>
    ''' An edited price changes the values, so it triggers a recompute and a save. Unlike the text
    ''' box handlers, this one does not check pEsci.
    ''' </summary>
    Private Sub DataGridViewX2_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewX2.CellEndEdit
        calcola()
        Registra()
    End Sub

    Private Sub txtCusf_TextChanged(sender As Object, e As EventArgs) Handles txtCusf.TextChanged
        ' Skipped while New_Load is still filling the boxes.
        If pEsci Then Exit Sub
        calcola()
        Registra()
    End Sub

    Private Sub txtAutoconsumo_TextChanged(sender As Object, e As EventArgs) Handles txtAutoconsumo.TextChanged
        On Error Resume Next
        If pEsci Then Exit Sub
        ' The new percentage is stored first because MostraCarichi and calcola both read it from
        ' ScambioSulPosto rather than from the box.
        impiantoSolareF.ScambioSulPosto.Autoconsumo = txtAutoconsumo.Text
        MostraCarichi()
        calcola()
        Registra()
        ' The same tables are bound again after their cells have been rewritten.
        DataGridViewX1.DataSource = pDataTableGen
        DataGridViewX2.DataSource = pDataTablePrz
        DataGridViewX3.DataSource = pDataTableVal
    End Sub

    Private Sub ctrFotovoltaicoSSP_Load(sender As Object, e As EventArgs) Handles Me.Load
        SistemaColonne()
    End Sub

    Private Sub ctrFotovoltaicoSSP_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        SistemaColonne()
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first because initForm binds and styles grids it creates.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        initForm()
    End Sub

    ''' <summary>
    ''' Handles both CS and CRA changes without checking pEsci, so the labels follow every value
    ''' calcola writes, including during New_Load.
    ''' </summary>
    Private Sub txtCS_TextChanged(sender As Object, e As EventArgs) Handles txtCS.TextChanged, txtCRA.TextChanged
        Label10.Text = txtCS.Text & " €"
        Label11.Text = txtCRA.Text & " €"
    End Sub

End Class
End Namespace
