' A user control that shows an energy-community photovoltaic results page as five month-by-month
' grids: production balance, zonal price, premium tariff, withdrawals and economic results. Each
' grid is bound to a DataTable that is filled from impiantoSolareF and its ComunitaEnergetica
' object. New_Load copies the stored parameters into the text boxes and combos, runs calcola and
' MostraCarichi, and only then clears pEsci so that change handlers start reacting. calcola
' recomputes the production and result rows, totals the yearly value and then calls
' calcolaIncentivo. Registra writes the inputs and the price and tariff rows back, and every edit
' handler runs calcola before Registra.
Namespace TERMOLOG.Solare
Public Class ctrFotovoltaico_RisultatiComunita


    ''' <summary>
    ''' Each table has a Descrizione text column at index 0, then twelve Double month columns.
    ''' Item(i) for i = 1..12 is therefore month i, and rows are addressed by the enum values below.
    ''' </summary>
    Private pDataTableGen As DataTable
    Private pDataTablePrz As DataTable
    Private pDataTableInc As DataTable
    Private pDataTablePre As DataTable
    Private pDataTableRis As DataTable

    ''' <summary>
    ''' Starts True so that the TextChanged and SelectedIndexChanged events raised while New_Load
    ''' fills the controls do not run calcola and Registra. New_Load sets it to False as its last
    ''' step.
    ''' </summary>
    Private pEsci As Boolean = True

    ''' <summary>
    ''' The values double as row indexes of pDataTableRis, so their order must match the 0 To 4 loop
    ''' in CreaTabellaRisultati. calcolaIncentivo reads Rows(0), which is Condivisa.
    ''' </summary>
    Private Enum RIGA_RISULTATI
        Condivisa
        RisparmiComuni
        BeneficioRisparmio
        BeneficioPerdite
        Valore
    End Enum

    ''' <summary>
    ''' Row indexes of pDataTableGen. CreaTabellaPrincipale loops 0 To 5, so adding a member also
    ''' needs that bound raised.
    ''' </summary>
    Private Enum RIGA_PRODUZIONE
        Consumi
        Producibilita
        Autoconsumo
        Prelievo
        Immissione
        Eccedenza
    End Enum

    ''' <summary>
    ''' Row indexes of pDataTablePre, created by a 0 To 1 loop in CreaTabellaPrelievi.
    ''' </summary>
    Private Enum RIGA_PRELIEVI
        Partecipanti
        NonPartecipanti
    End Enum

    ''' <summary>
    ''' initForm runs right after the designer setup, so the tables exist and are bound before
    ''' New_Load or any handler touches them.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        initForm()

    End Sub

    ''' <summary>
    ''' Each Get returns the same table instance that is bound to its grid, so changes made through
    ''' it show in the grid and are read by calcola.
    ''' </summary>
    Public ReadOnly Property GetDataPrincipale() As DataTable
        Get
            GetDataPrincipale = pDataTableGen
        End Get
    End Property

    Public ReadOnly Property GetDataPrezzi() As DataTable
        Get
            GetDataPrezzi = pDataTablePrz
        End Get
    End Property

    Public ReadOnly Property GetDataIncentivi() As DataTable
        Get
            GetDataIncentivi = pDataTableInc
        End Get
    End Property


    Public ReadOnly Property GetDataPrelievi() As DataTable
        Get
            GetDataPrelievi = pDataTablePre
        End Get
    End Property

    Public ReadOnly Property GetDataRisultati() As DataTable
        Get
            GetDataRisultati = pDataTableRis
        End Get
    End Property

    ''' <summary>
    ''' Because of On Error Resume Next, a failing step is skipped silently and the next one still
    ''' runs. The tables must be created before binding, and binding must happen before
    ''' SistemaColonne indexes columns 0 to 12.
    ''' </summary>
    Private Sub initForm()

        On Error Resume Next

        tblRisultati.BackColor = Strumenti.CostantiColori.GRIGIO_230
        PanelRisultati.BackColor = Color.White

        'Crea Tabelle
        pDataTableGen = CreaTabellaPrincipale()
        pDataTablePrz = CreaTabellaPrezzi()
        pDataTableInc = CreaTabellaTariffaPremio()
        pDataTablePre = CreaTabellaPrelievi()
        pDataTableRis = CreaTabellaRisultati()


        'Rende visibili le tabelle

        DataGridViewXGen.DataSource = pDataTableGen
        DataGridViewXPrezziEnergia.DataSource = pDataTablePrz
        DataGridViewXTariffaPremio.DataSource = pDataTableInc
        DataGridViewXPrel.DataSource = pDataTablePre
        DataGridViewXRis.DataSource = pDataTableRis


        'Modifica Layout Tabelle
        DataGridViewXGen.BorderStyle = BorderStyle.None
        DataGridViewXPrezziEnergia.BorderStyle = BorderStyle.None
        DataGridViewXTariffaPremio.BorderStyle = BorderStyle.None
        DataGridViewXRis.BorderStyle = BorderStyle.None
        DataGridViewXPrel.BorderStyle = BorderStyle.None

        SistemaColonne()


        btnPrezzoEnergia.ColorTable = CType(2, DevComponents.DotNetBar.eButtonColor)

        'Setta tag per prezzo energia 
        btnPrezzoDic2021.Tag = TERMOLOG.Archivi.Solare.clPrezzoZonale.PERIODO.Dicembre_2021
        btnPrezzoGiu2022.Tag = TERMOLOG.Archivi.Solare.clPrezzoZonale.PERIODO.Giugno_2022
        btnPrezzoDic2022.Tag = TERMOLOG.Archivi.Solare.clPrezzoZonale.PERIODO.Dicembre_2022
        btnPrezzoGiu2023.Tag = TERMOLOG.Archivi.Solare.clPrezzoZonale.PERIODO.Giugno_2023
        btnPrezzoDic2023.Tag = TERMOLOG.Archivi.Solare.clPrezzoZonale.PERIODO.Dicembre_2023
    End Sub

    ''' <summary>
    ''' Builds 13 columns and six rows with all months set to zero. Each row label is chosen by
    ''' matching the loop counter against the RIGA_PRODUZIONE values, so row k is the enum member
    ''' with value k.
    ''' </summary>
    Private Shared Function CreaTabellaPrincipale() As DataTable

        Dim dC As DataColumn
        Dim dT As New DataTable
        Dim i As Integer

        dC = New DataColumn
        dC.DataType = Type.GetType("System.String")
        dC.ColumnName = "Descrizione"
        dT.Columns.Add(dC)

        For i = 1 To 12
            dC = New DataColumn
            dC.DataType = Type.GetType("System.Double")
            ' Month columns are named here and filled by name only inside these builders.
            ' Everywhere else they are reached by position (Item(i)).
            dC.ColumnName = MonthName(i, True)
            dT.Columns.Add(dC)
        Next

        Dim intRigaActive As Integer
        Dim strDescrizione As String = ""

        For intRigaActive = 0 To 5

            Select Case intRigaActive
                Case RIGA_PRODUZIONE.Consumi
                    strDescrizione = "Consumi"
                Case RIGA_PRODUZIONE.Producibilita
                    strDescrizione = "Producibilità"
                Case RIGA_PRODUZIONE.Autoconsumo
                    strDescrizione = "Autoconsumo"
                Case RIGA_PRODUZIONE.Prelievo
                    strDescrizione = "Prelievo"
                Case RIGA_PRODUZIONE.Immissione
                    strDescrizione = "Immissione"
                Case RIGA_PRODUZIONE.Eccedenza
                    strDescrizione = "Eccedenza"
            End Select


            Dim dR As DataRow = dT.NewRow
            dR("Descrizione") = strDescrizione
            For i = 1 To 12
                ' Every cell starts as 0 rather than DBNull, so the arithmetic in MostraCarichi
                ' and calcola always finds a number.
                dR(MonthName(i, True)) = 0
            Next

            dT.Rows.Add(dR)

        Next

        CreaTabellaPrincipale = dT

    End Function
    ''' <summary>
    ''' A single row (index 0) of zonal prices. MostraCarichi fills it from Przm, the user can edit
    ''' it, and calcola, calcolaIncentivo and Registra read it.
    ''' </summary>
    Private Shared Function CreaTabellaPrezzi() As DataTable

        Dim dC As DataColumn
        Dim dT As New DataTable
        Dim i As Integer

        dC = New DataColumn
        dC.DataType = Type.GetType("System.String")
        dC.ColumnName = "Descrizione"
        dT.Columns.Add(dC)


        For i = 1 To 12
            dC = New DataColumn
            dC.DataType = Type.GetType("System.Double")
            dC.ColumnName = MonthName(i, True)
            dT.Columns.Add(dC)
        Next

        Dim strDescrizione As String = ""

        strDescrizione = "Prezzo zonale orario di mercato"

        Dim dR As DataRow = dT.NewRow
        dR("Descrizione") = strDescrizione
        For i = 1 To 12
            dR(MonthName(i, True)) = 0
        Next

        dT.Rows.Add(dR)

        CreaTabellaPrezzi = dT

    End Function

    ''' <summary>
    ''' A single TIP* row whose month values are overwritten by calcolaIncentivo and saved by
    ''' Registra into TariffaIncentivante.
    ''' </summary>
    Private Shared Function CreaTabellaTariffaPremio() As DataTable

        Dim dC As DataColumn
        Dim dT As New DataTable
        Dim i As Integer

        dC = New DataColumn
        dC.DataType = Type.GetType("System.String")
        dC.ColumnName = "Descrizione"
        dT.Columns.Add(dC)


        For i = 1 To 12
            dC = New DataColumn
            dC.DataType = Type.GetType("System.Double")
            dC.ColumnName = MonthName(i, True)
            dT.Columns.Add(dC)
        Next

        Dim strDescrizione As String = ""

        strDescrizione = "TIP*"

        Dim dR As DataRow = dT.NewRow
        dR("Descrizione") = strDescrizione
        For i = 1 To 12
            dR(MonthName(i, True)) = 0
        Next

        dT.Rows.Add(dR)

        CreaTabellaTariffaPremio = dT

    End Function


    ''' <summary>
    ''' Two display rows filled from PrelievoPartecipanti and PrelievoNonPartecipanti in
    ''' MostraCarichi. Neither calcola nor Registra reads them.
    ''' </summary>
    Private Shared Function CreaTabellaPrelievi() As DataTable

        Dim dC As DataColumn
        Dim dT As New DataTable
        Dim i As Integer

        dC = New DataColumn
        dC.DataType = Type.GetType("System.String")
        dC.ColumnName = "Descrizione"
        dT.Columns.Add(dC)

        For i = 1 To 12
            dC = New DataColumn
            dC.DataType = Type.GetType("System.Double")
            dC.ColumnName = MonthName(i, True)
            dT.Columns.Add(dC)
        Next

        Dim intRigaActive As Integer
        Dim strDescrizione As String = ""

        For intRigaActive = 0 To 1

            Select Case intRigaActive
                Case RIGA_PRELIEVI.Partecipanti
                    strDescrizione = "Prelievi partecipanti"
                Case RIGA_PRELIEVI.NonPartecipanti
                    strDescrizione = "Prelievi non partecipanti"
            End Select

            Dim dR As DataRow = dT.NewRow
            dR("Descrizione") = strDescrizione
            For i = 1 To 12
                dR(MonthName(i, True)) = 0
            Next

            dT.Rows.Add(dR)

        Next

        CreaTabellaPrelievi = dT

    End Function

    ''' <summary>
    ''' Five rows, one per RIGA_RISULTATI member in enum order. Only the last four are money amounts
    ''' summed into txtValoreTotale.
    ''' </summary>
    Private Shared Function CreaTabellaRisultati() As DataTable

        Dim dC As DataColumn
        Dim dT As New DataTable
        Dim i As Integer

        dC = New DataColumn
        dC.DataType = Type.GetType("System.String")
        dC.ColumnName = "Descrizione"
        dT.Columns.Add(dC)

        For i = 1 To 12
            dC = New DataColumn
            dC.DataType = Type.GetType("System.Double")
            dC.ColumnName = MonthName(i, True)
            dT.Columns.Add(dC)
        Next

        Dim intRigaActive As Integer
        Dim strDescrizione As String = ""

        For intRigaActive = 0 To 4

            Select Case intRigaActive
                Case RIGA_RISULTATI.Condivisa
                    strDescrizione = "Energia condivisa"
                Case RIGA_RISULTATI.RisparmiComuni
                    strDescrizione = "Risparmi sui servizi comuni"
                Case RIGA_RISULTATI.BeneficioRisparmio
                    strDescrizione = "Beneficio risparmio oneri di rete"
                Case RIGA_RISULTATI.BeneficioPerdite
                    strDescrizione = "Beneficio perdite di rete"
                Case RIGA_RISULTATI.Valore
                    strDescrizione = "Valore dell'energia immessa"

            End Select

            Dim dR As DataRow = dT.NewRow
            dR("Descrizione") = strDescrizione
            For i = 1 To 12
                dR(MonthName(i, True)) = 0
            Next

            dT.Rows.Add(dR)

        Next

        CreaTabellaRisultati = dT

    End Function

    ''' <summary>
    ''' MostraCarichi runs first because it creates ComunitaEnergetica when it is Nothing, which the
    ''' property reads below need. The control fills happen while pEsci is still True, so they raise
    ''' no recalculation. After calcola, MostraCarichi runs again to reload the tables from the
    ''' object.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        MostraCarichi()

        txtBTAU.Text = impiantoSolareF.ComunitaEnergetica.Btau
        txtTrase.Text = impiantoSolareF.ComunitaEnergetica.Trase
        cmbAlriIncentivi.SelectedIndex = impiantoSolareF.ComunitaEnergetica.AltriIncentivi
        cmbTensione.SelectedIndex = impiantoSolareF.TensioneImpianto
        txtRisparmio.Text = impiantoSolareF.ComunitaEnergetica.RisparmioSuiServizi
        ' calcola later overwrites this box with BTAU + Trase, so the stored CUAfm is only shown
        ' until then.
        txtCuAfm.Text = impiantoSolareF.ComunitaEnergetica.CUAfm
        txtValoreTotale.Text = impiantoSolareF.ComunitaEnergetica.ValoreTotale
        txtIncentivo.Text = impiantoSolareF.ComunitaEnergetica.Incentivo

        calcola()

        MostraCarichi()

        pEsci = False

    End Sub

    ''' <summary>
    ''' Loads the grids from the model. If no ComunitaEnergetica exists yet, one is built from a
    ''' region id obtained for impiantoSolareF.Comune; IDREGIONE stays 0 if the lookup sets nothing.
    ''' </summary>
    Private Sub MostraCarichi()

        On Error Resume Next


        If impiantoSolareF.ComunitaEnergetica Is Nothing Then

            Dim IDREGIONE As Integer = 0

            TERMOLOG.Archivi.Elementi.Comune.GetProvinciaRegione_SqlCE(TERMOLOG.Strumenti.Programma.Nome_db(), impiantoSolareF.Comune, IDREGIONE, "")
            impiantoSolareF.ComunitaEnergetica = New TERMOLOG.Archivi.Solare.clComunitaEnergeticaPhv(IDREGIONE)

        End If


        ' Model arrays are 0-based (i - 1), while table columns are 1-based because column 0 is
        ' Descrizione. Prelievo is max(0, Consumi − Autoconsumo), Immissione is Producibilita −
        ' Autoconsumo and is not clamped, and Eccedenza is max(0, Immissione − Prelievo). For
        ' example, Consumi 500 with calcolo values 1,200,000 and 300,000 (1200 and 300 after
        ' /1000) gives Prelievo 200, Immissione 900 and Eccedenza 700.
        For i As Integer = 1 To 12

            pDataTableGen.Rows(RIGA_PRODUZIONE.Consumi).Item(i) = impiantoSolareF.ComunitaEnergetica.PrelievoPartiComuni(i - 1)
            pDataTableGen.Rows(RIGA_PRODUZIONE.Producibilita).Item(i) = impiantoSolareF.calcoloOrario_Producibilità_Mensile(i) / 1000
            pDataTableGen.Rows(RIGA_PRODUZIONE.Autoconsumo).Item(i) = impiantoSolareF.calcoloOrario_Autoconsumo_Mensile(i) / 1000
            pDataTableGen.Rows(RIGA_PRODUZIONE.Prelievo).Item(i) = pDataTableGen.Rows(RIGA_PRODUZIONE.Consumi).Item(i) - pDataTableGen.Rows(RIGA_PRODUZIONE.Autoconsumo).Item(i)
            If pDataTableGen.Rows(RIGA_PRODUZIONE.Prelievo).Item(i) < 0 Then pDataTableGen.Rows(RIGA_PRODUZIONE.Prelievo).Item(i) = 0
            pDataTableGen.Rows(RIGA_PRODUZIONE.Immissione).Item(i) = pDataTableGen.Rows(RIGA_PRODUZIONE.Producibilita).Item(i) - pDataTableGen.Rows(RIGA_PRODUZIONE.Autoconsumo).Item(i)
            pDataTableGen.Rows(RIGA_PRODUZIONE.Eccedenza).Item(i) = pDataTableGen.Rows(RIGA_PRODUZIONE.Immissione).Item(i) - pDataTableGen.Rows(RIGA_PRODUZIONE.Prelievo).Item(i)
            If pDataTableGen.Rows(RIGA_PRODUZIONE.Eccedenza).Item(i) < 0 Then pDataTableGen.Rows(RIGA_PRODUZIONE.Eccedenza).Item(i) = 0

        Next

        For i As Integer = 1 To 12
            pDataTablePre.Rows(RIGA_PRELIEVI.Partecipanti).Item(i) = impiantoSolareF.ComunitaEnergetica.PrelievoPartecipanti(i - 1)
            pDataTablePre.Rows(RIGA_PRELIEVI.NonPartecipanti).Item(i) = impiantoSolareF.ComunitaEnergetica.PrelievoNonPartecipanti(i - 1)
        Next

        ' Loads the single price row from Przm, replacing any unsaved edits in that grid.
        For i As Integer = 1 To 12
            pDataTablePrz.Rows(0).Item(i) = impiantoSolareF.ComunitaEnergetica.Przm(i - 1)
        Next

    End Sub


    ''' <summary>
    ''' Text and combo values are assigned straight to model properties, relying on implicit
    ''' conversion. Under On Error Resume Next, a non-numeric box skips only its own assignment.
    ''' Only the price row and the tariff row are written back; the production and withdrawal rows
    ''' are not.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next

        impiantoSolareF.ComunitaEnergetica.Btau = txtBTAU.Text
        impiantoSolareF.ComunitaEnergetica.Trase = txtTrase.Text
        impiantoSolareF.ComunitaEnergetica.AltriIncentivi = cmbAlriIncentivi.SelectedIndex
        impiantoSolareF.ComunitaEnergetica.RisparmioSuiServizi = txtRisparmio.Text
        impiantoSolareF.ComunitaEnergetica.CUAfm = txtCuAfm.Text
        impiantoSolareF.TensioneImpianto = cmbTensione.SelectedIndex
        impiantoSolareF.ComunitaEnergetica.ValoreTotale = txtValoreTotale.Text
        impiantoSolareF.ComunitaEnergetica.Incentivo = txtIncentivo.Text


        ' The month loop maps table column i to array index i − 1, the inverse of MostraCarichi.
        For i As Integer = 1 To 12
            impiantoSolareF.ComunitaEnergetica.Przm(i - 1) = pDataTablePrz.Rows(0).Item(i)
            impiantoSolareF.ComunitaEnergetica.TariffaIncentivante(i - 1) = pDataTableInc.Rows(0).Item(i)
        Next

    End Sub

    ''' <summary>
    ''' Recomputes everything shown from the current boxes and tables, then the incentive. A CDbl
    ''' failure on a non-numeric box skips only the statement that raised it and leaves that cell's
    ''' previous value in place.
    ''' </summary>
    Public Sub calcola()
        On Error Resume Next

        ' For example, BTAU 10 and Trase 5.5 give CuAfm 15.5. The text set here is read back by
        ' CDbl a few lines below.
        txtCuAfm.Text = CDbl(txtBTAU.Text) + CDbl(txtTrase.Text)

        ' Repeats the production balance from MostraCarichi, so the two copies must stay
        ' identical.
        For i As Integer = 1 To 12

            pDataTableGen.Rows(RIGA_PRODUZIONE.Consumi).Item(i) = impiantoSolareF.ComunitaEnergetica.PrelievoPartiComuni(i - 1)
            pDataTableGen.Rows(RIGA_PRODUZIONE.Producibilita).Item(i) = impiantoSolareF.calcoloOrario_Producibilità_Mensile(i) / 1000
            pDataTableGen.Rows(RIGA_PRODUZIONE.Autoconsumo).Item(i) = impiantoSolareF.calcoloOrario_Autoconsumo_Mensile(i) / 1000
            pDataTableGen.Rows(RIGA_PRODUZIONE.Prelievo).Item(i) = pDataTableGen.Rows(RIGA_PRODUZIONE.Consumi).Item(i) - pDataTableGen.Rows(RIGA_PRODUZIONE.Autoconsumo).Item(i)
            If pDataTableGen.Rows(RIGA_PRODUZIONE.Prelievo).Item(i) < 0 Then pDataTableGen.Rows(RIGA_PRODUZIONE.Prelievo).Item(i) = 0
            pDataTableGen.Rows(RIGA_PRODUZIONE.Immissione).Item(i) = pDataTableGen.Rows(RIGA_PRODUZIONE.Producibilita).Item(i) - pDataTableGen.Rows(RIGA_PRODUZIONE.Autoconsumo).Item(i)
            pDataTableGen.Rows(RIGA_PRODUZIONE.Eccedenza).Item(i) = pDataTableGen.Rows(RIGA_PRODUZIONE.Immissione).Item(i) - pDataTableGen.Rows(RIGA_PRODUZIONE.Prelievo).Item(i)
            If pDataTableGen.Rows(RIGA_PRODUZIONE.Eccedenza).Item(i) < 0 Then pDataTableGen.Rows(RIGA_PRODUZIONE.Eccedenza).Item(i) = 0

        Next


        ' The loss factor is 2.6% (0.026) for low voltage and 1.2% (0.012) for every other
        ' ETENSIONEIMPIANTO value.
        Dim fT As Double = CDbl(IIf(impiantoSolareF.TensioneImpianto = TERMOLOG.Archivi.Solare.clSolarePhv.ETENSIONEIMPIANTO.BASSATENSIONE, 2.6, 1.2)) / 100
        Dim sum As Double = 0
        ' Per month: RisparmiComuni = Risparmio × Autoconsumo / 100, BeneficioRisparmio = CuAfm ×
        ' Condivisa / 100, BeneficioPerdite = Condivisa × price × fT, and Valore = Immissione ×
        ' price. With Condivisa 400, CuAfm 15.5, price 0.12, low voltage, Risparmio 20,
        ' Autoconsumo 300 and Immissione 900, these are 62, 1.248, 60 and 108, so the month adds
        ' 231.248. Condivisa itself is not added to the sum.
        For i As Integer = 1 To 12

            pDataTableRis.Rows(RIGA_RISULTATI.Condivisa).Item(i) = impiantoSolareF.calcoloOrario_EnergiaCondivisa_Mensile(i) / 1000
            pDataTableRis.Rows(RIGA_RISULTATI.RisparmiComuni).Item(i) = CDbl(txtRisparmio.Text) * pDataTableGen.Rows(RIGA_PRODUZIONE.Autoconsumo).Item(i) / 100
            pDataTableRis.Rows(RIGA_RISULTATI.BeneficioRisparmio).Item(i) = CDbl(txtCuAfm.Text) * pDataTableRis.Rows(RIGA_RISULTATI.Condivisa).Item(i) / 100
            pDataTableRis.Rows(RIGA_RISULTATI.BeneficioPerdite).Item(i) = pDataTableRis.Rows(RIGA_RISULTATI.Condivisa).Item(i) * pDataTablePrz.Rows(0).Item(i) * fT
            pDataTableRis.Rows(RIGA_RISULTATI.Valore).Item(i) = pDataTableGen.Rows(RIGA_PRODUZIONE.Immissione).Item(i) * pDataTablePrz.Rows(0).Item(i)

            sum += pDataTableRis.Rows(RIGA_RISULTATI.RisparmiComuni).Item(i)
            sum += pDataTableRis.Rows(RIGA_RISULTATI.BeneficioRisparmio).Item(i)
            sum += pDataTableRis.Rows(RIGA_RISULTATI.BeneficioPerdite).Item(i)
            sum += pDataTableRis.Rows(RIGA_RISULTATI.Valore).Item(i)
        Next
        ' Formatted with group separators for the current culture. Setting the text fires
        ' txtCS_TextChanged, which parses it back for the summary labels.
        txtValoreTotale.Text = sum.ToString("N2")

        calcolaIncentivo()

    End Sub

    ''' <summary>
    ''' Derives a monthly premium tariff from plant power, region and zonal price, then sums the
    ''' shared energy multiplied by that tariff into txtIncentivo.
    ''' </summary>
    Private Sub calcolaIncentivo()
        On Error Resume Next

        ' For EN15316 Manutenzione, LimitePHV_199 is subtracted, so only the power above it
        ' selects the band.
        Dim p As Single = impiantoSolareF.WPicco

        If impiantoSolareF.Normativa = TERMOLOG.Archivi.Solare.clSolarePhv.E_NORMA.EN15316 _
            AndAlso impiantoSolareF.InterventoPerNorma = TERMOLOG.Archivi.Solare.clSolarePhv.E_INTERVENTO.Manutenzione Then
            p -= impiantoSolareF.LimitePHV_199
        End If

        Dim TariffaPremio As Single
        Dim TLimit As Single

        ' Cases are tested in order: p ≤ 200 gives 120 with a cap base of 80, p ≤ 600 gives 110
        ' with 70, and anything larger gives 100 with 60.
        Select Case p

            Case <= 200

                lblTariffaPremio.Text = "* Tariffa premio prevista per impianti di potenza ≤ 200 kW"
                TariffaPremio = 120
                TLimit = 80

            Case <= 600
                lblTariffaPremio.Text = "* Tariffa premio prevista per impianti di potenza > 200 kW e ≤ 600 kW"
                TariffaPremio = 110
                TLimit = 70

            Case Else
                lblTariffaPremio.Text = "* Tariffa premio prevista per impianti di potenza > 600 kW"
                TariffaPremio = 100
                TLimit = 60

        End Select



        Dim IDREGIONE As Integer = 0
        Dim Correzione As Single

        TERMOLOG.Archivi.Elementi.Comune.GetProvinciaRegione_SqlCE(TERMOLOG.Strumenti.Programma.Nome_db(), impiantoSolareF.Comune, IDREGIONE, "")
        ' Region ids 1 to 8 add 10, ids 9 to 13 add 4, and any other id, including 0 when the
        ' lookup returns nothing, adds 0.
        Select Case IDREGIONE
            Case 1 To 8
                lblZona.Text = "Zona geografica Regioni del Nord"
                Correzione = 10
            Case 9 To 13
                lblZona.Text = "Zona geografica Regioni del Centro"
                Correzione = 4
            Case Else
                lblZona.Text = "Zona geografica Regioni del Sud"
                Correzione = 0
        End Select
        lblCorrezione.Text = $"Fattore di correzione + {Correzione.ToString("N0")} €/MWh"

        ' Tariff = min(TariffaPremio, TLimit + max(0, 180 − price × 1000)) + Correzione. For
        ' example, price 0.12 in the ≤200 band with +10 gives min(120, 80 + 60) + 10 = 130. Price
        ' 0.15 in the same band with +4 gives min(120, 110) + 4 = 114.
        For i As Integer = 1 To 12
            Dim przZonale As Single = 180 - pDataTablePrz.Rows(0).Item(i) * 1000
            If przZonale < 0 Then przZonale = 0
            pDataTableInc.Rows(0).Item(i) = Math.Min(TariffaPremio, TLimit + przZonale) + Correzione
        Next

        Dim sum As Double = 0
        For i As Integer = 1 To 12
            ' Monthly incentive = Condivisa / 1000 × tariff, for example 400 / 1000 × 130 = 52.
            Dim incMese As Double = (pDataTableRis.Rows(0).Item(i) / 1000) * pDataTableInc.Rows(0).Item(i)
            ' Index 1 scales the month by (WPicco − 20) / WPicco, so WPicco 100 keeps 80%. Indexes
            ' 0 and 2 keep the full amount, and any other index, such as −1 with no selection,
            ' adds nothing.
            Select Case cmbAlriIncentivi.SelectedIndex
                Case 0
                    sum += incMese
                Case 1
                    sum += (impiantoSolareF.WPicco - 20) / impiantoSolareF.WPicco * incMese
                Case 2
                    sum += incMese
            End Select

        Next
        ' The total is floored at zero, which matters when index 1 is selected with WPicco below
        ' 20 and the scale factor is negative.
        If sum < 0 Then sum = 0
        txtIncentivo.Text = sum.ToString("N2")

    End Sub

    ''' <summary>
    ''' Sizes and styles all five grids to fill their current bounds. It runs on Load and on Click
    ''' as well as from initForm, so it can be re-run after a resize.
    ''' </summary>
    Private Sub SistemaColonne()
        On Error Resume Next

        Dim ds As New DataGridViewCellStyle

        ds.BackColor = System.Drawing.Color.Silver
        ds.Alignment = DataGridViewContentAlignment.MiddleCenter
        ds.Font = Strumenti.Programma.fontNuovoTabelle
        DataGridViewXGen.ColumnHeadersDefaultCellStyle = ds
        DataGridViewXPrezziEnergia.ColumnHeadersDefaultCellStyle = ds
        DataGridViewXRis.ColumnHeadersDefaultCellStyle = ds
        DataGridViewXPrel.ColumnHeadersDefaultCellStyle = ds

        ds = New DataGridViewCellStyle
        ds.Font = Strumenti.Programma.fontNuovoTabelle
        DataGridViewXGen.RowsDefaultCellStyle = ds
        DataGridViewXPrezziEnergia.RowsDefaultCellStyle = ds
        DataGridViewXRis.RowsDefaultCellStyle = ds
        DataGridViewXPrel.RowsDefaultCellStyle = ds

        Dim i As Integer
        Dim L As Integer
        Dim t


        ' Month columns share whatever width remains after about 200 px for Descrizione. For
        ' example, a width of 1402 gives (1402 − 202) / 12 = 100 per month, and assigning to the
        ' Integer L rounds any fraction.
        t = (DataGridViewXGen.Width - 202) / 12


        For i = 1 To 13
            If i = 1 Then
                DataGridViewXGen.Columns(i - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridViewXPrezziEnergia.Columns(i - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridViewXTariffaPremio.Columns(i - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridViewXRis.Columns(i - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridViewXPrel.Columns(i - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                L = 200
                ' Only the price grid's description column is locked, so month prices stay
                ' editable and raise CellEndEdit.
                DataGridViewXPrezziEnergia.Columns(i - 1).ReadOnly = True
            Else
                DataGridViewXGen.Columns(i - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridViewXPrezziEnergia.Columns(i - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridViewXTariffaPremio.Columns(i - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridViewXRis.Columns(i - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DataGridViewXPrel.Columns(i - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                DataGridViewXGen.Columns(i - 1).DefaultCellStyle.Format = "#,##0.00"
                DataGridViewXPrezziEnergia.Columns(i - 1).DefaultCellStyle.Format = "#,##0.000000"
                DataGridViewXTariffaPremio.Columns(i - 1).DefaultCellStyle.Format = "#,##0.00"
                DataGridViewXRis.Columns(i - 1).DefaultCellStyle.Format = "#,##0.00"
                DataGridViewXPrel.Columns(i - 1).DefaultCellStyle.Format = "#,##0.00"
                L = t
            End If
            DataGridViewXGen.Columns(i - 1).Width = L
            DataGridViewXPrezziEnergia.Columns(i - 1).Width = L
            DataGridViewXTariffaPremio.Columns(i - 1).Width = L
            DataGridViewXRis.Columns(i - 1).Width = L
            DataGridViewXPrel.Columns(i - 1).Width = L
        Next


        ' Rows split the height left below the header, with the first row one pixel shorter. For
        ' example, height 230, header 20 and 6 rows give 35 per row and 34 for row 0. A grid with
        ' zero rows would divide by zero, and On Error Resume Next would swallow that.
        t = (DataGridViewXGen.Height - DataGridViewXGen.ColumnHeadersHeight) / DataGridViewXGen.Rows.Count

        For i = 0 To DataGridViewXGen.Rows.Count - 1
            DataGridViewXGen.Rows(i).Height = t - IIf(i = 0, 1, 0)
        Next i

        t = (DataGridViewXPrezziEnergia.Height - DataGridViewXPrezziEnergia.ColumnHeadersHeight) / DataGridViewXPrezziEnergia.Rows.Count

        For i = 0 To DataGridViewXPrezziEnergia.Rows.Count - 1
            DataGridViewXPrezziEnergia.Rows(i).Height = t - IIf(i = 0, 1, 0)
        Next

        t = (DataGridViewXTariffaPremio.Height - DataGridViewXTariffaPremio.ColumnHeadersHeight) / DataGridViewXTariffaPremio.Rows.Count

        For i = 0 To DataGridViewXTariffaPremio.Rows.Count - 1
            DataGridViewXTariffaPremio.Rows(i).Height = t - IIf(i = 0, 1, 0)
        Next

        t = (DataGridViewXRis.Height - DataGridViewXRis.ColumnHeadersHeight) / DataGridViewXRis.Rows.Count

        For i = 0 To DataGridViewXRis.Rows.Count - 1
            DataGridViewXRis.Rows(i).Height = t - IIf(i = 0, 1, 0)
        Next

        t = (DataGridViewXPrel.Height - DataGridViewXPrel.ColumnHeadersHeight) / DataGridViewXPrel.Rows.Count

        For i = 0 To DataGridViewXPrel.Rows.Count - 1
            DataGridViewXPrel.Rows(i).Height = t - IIf(i = 0, 1, 0)
        Next

        DataGridViewXGen.GridColor = Color.FromArgb(230, 230, 230)
        DataGridViewXPrezziEnergia.GridColor = Color.FromArgb(230, 230, 230)
        DataGridViewXTariffaPremio.GridColor = Color.FromArgb(230, 230, 230)
        DataGridViewXRis.GridColor = Color.FromArgb(230, 230, 230)
        DataGridViewXPrel.GridColor = Color.FromArgb(230, 230, 230)

        DataGridViewXGen.CellBorderStyle = DataGridViewCellBorderStyle.Single
        DataGridViewXPrezziEnergia.CellBorderStyle = DataGridViewCellBorderStyle.Single
        DataGridViewXTariffaPremio.CellBorderStyle = DataGridViewCellBorderStyle.Single
        DataGridViewXRis.CellBorderStyle = DataGridViewCellBorderStyle.Single
        DataGridViewXPrel.CellBorderStyle = DataGridViewCellBorderStyle.Single
    End Sub

    ''' <summary>
    ''' Has no pEsci guard, so the summary labels also update during New_Load. Text that is empty or
    ''' fails IsNumeric counts as 0. For example, 2,000.00 and 500.00 show a total of 2,500.00
    ''' €/anno.
    ''' </summary>
    Private Sub txtCS_TextChanged(sender As Object, e As EventArgs) Handles txtValoreTotale.TextChanged, txtIncentivo.TextChanged
        On Error Resume Next

        Dim Valore = 0.0, Incentivo = 0.0

        If Not String.IsNullOrEmpty(txtValoreTotale.Text) AndAlso IsNumeric(txtValoreTotale.Text) Then Valore = txtValoreTotale.Text
        If Not String.IsNullOrEmpty(txtIncentivo.Text) AndAlso IsNumeric(txtIncentivo.Text) Then Incentivo = txtIncentivo.Text

        Label10.Text = Valore.ToString("N2") & " €/anno"
        Label11.Text = Incentivo.ToString("N2") & " €/anno"
        Label7.Text = (Valore + Incentivo).ToString("N2") & " €/anno"


    End Sub

    ''' <summary>
    ''' Both combos use this handler. The recalculation reads cmbAlriIncentivi directly and then
    ''' persists the combo indexes through Registra.
    ''' </summary>
    Private Sub cmbTensione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTensione.SelectedIndexChanged, cmbAlriIncentivi.SelectedIndexChanged
        If pEsci Then Exit Sub
        calcola()
        Registra()

    End Sub

    ''' <summary>
    ''' Runs after a price cell edit. calcola uses the edited row, and Registra copies it into Przm
    ''' so that a later MostraCarichi does not restore the old prices.
    ''' </summary>
    Private Sub DataGridViewX2_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewXPrezziEnergia.CellEndEdit
        If pEsci Then Exit Sub
        calcola()
        Registra()

    End Sub

    ''' <summary>
    ''' Any change to BTAU, Trase, Risparmio or the incentive box recalculates and saves once pEsci
    ''' is False.
    ''' </summary>
    Private Sub txtCusf_TextChanged(sender As Object, e As EventArgs) Handles txtTrase.TextChanged, txtBTAU.TextChanged, txtRisparmio.TextChanged, txtIncentivo.TextChanged
        If pEsci Then Exit Sub
        calcola()
        Registra()
    End Sub

    ''' <summary>
    ''' Column widths and row heights depend on the control's actual size, so the layout is redone
    ''' when the control loads.
    ''' </summary>
    Private Sub ctrFotovoltaicoSSP_Load(sender As Object, e As EventArgs) Handles Me.Load
        SistemaColonne()
    End Sub

    ''' <summary>
    ''' Clicking the control re-fits the grids to its current size.
    ''' </summary>
    Private Sub ctrFotovoltaicoSSP_Click(sender As Object, e As EventArgs) Handles Me.Click
        SistemaColonne()
    End Sub


    ''' <summary>
    ''' Looks up the region for impiantoSolareF.Comune, then asks the model to refresh its zonal
    ''' prices for the clicked button's Tag period. MostraCarichi reloads the price row from Przm
    ''' and calcola recomputes. This handler neither checks pEsci nor calls Registra.
    ''' </summary>
    Private Sub btnPrezzo_Click(sender As Object, e As EventArgs) Handles _
        btnPrezzoDic2021.Click,
        btnPrezzoGiu2022.Click,
        btnPrezzoDic2022.Click,
        btnPrezzoGiu2023.Click,
        btnPrezzoDic2023.Click
        On Error Resume Next

        Dim idRegione As Integer = 0

        TERMOLOG.Archivi.Elementi.Comune.GetProvinciaRegione_SqlCE(TERMOLOG.Strumenti.Programma.Nome_db(), impiantoSolareF.Comune, idRegione, "")

        impiantoSolareF.ComunitaEnergetica.AggiornaPrezziZonali(sender.tag, idRegione)

        MostraCarichi()
        calcola()

    End Sub

End Class
End Namespace
