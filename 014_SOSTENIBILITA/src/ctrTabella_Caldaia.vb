' Shows, for the generator picked in a combo box, a monthly results table taken from the main
' form's current project. MostraCaldaie fills the combo from the project's generator list. Each
' selection change runs New_Load, which rebuilds the rounded twelve-month table plus a total row,
' binds it to the grid and resizes the control through initForm. Errors in these routines are
' skipped by On Error Resume Next rather than raised.
Imports System.Drawing.Printing
Imports DevComponents.DotNetBar
Imports SOSTENIBILITA.ProgettoSostenibilita

Public Class ctrTabella_Caldaia
    Public Shadows Event Chiudi(ByVal sender As Object, ByVal e As EventArgs)

    Public Modificato As Boolean

    Public TabellaH As cl_tabellaGeneratore
    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub


    Private Sub initForm()
        On Error Resume Next
        ' Thirteen rows fit twelve months plus the total; e.g. a row height of 22 and a header of
        ' 23 give 13*22+23+1 = 310 pixels.
        DataGridViewX1.Height = 13 * DataGridViewX1.RowTemplate.Height + DataGridViewX1.ColumnHeadersHeight + 1
        Me.Height = PanelCombo.Height + PanelGriglia.Height + PanelInfo.Height + CtrRisultati_Titolo1.Height
    End Sub

    Private pEsci As Boolean


    Public Sub Registra()
        Modificato = False
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        ' On first use the combo is filled; setting its index there fires SelectedIndexChanged,
        ' which reenters this method once before this call continues.
        If Me.cmbElemento.Items.Count = 0 Then MostraCaldaie()
        ' The combo index picks the generator; if the lookup fails, Risultati stays Nothing and
        ' the method exits below.
        Dim Risultati As clSostenibilita_Generatore = frmMain.ilProgetto.RisultatiPost.Generatori.Item(Me.cmbElemento.SelectedIndex)
        If Risultati Is Nothing Then Exit Sub
        TabellaH = New cl_tabellaGeneratore

        Dim TotaleRiga As New cl_tabella_Riga_generatore
        For indexMese = 0 To 11
            Dim rigaDati As New cl_tabella_Riga_generatore
            rigaDati.mese = MonthName(indexMese + 1, True)

            ' Formatting with N2 and converting back rounds each value to two decimals, so the
            ' totals add up the displayed figures.
            rigaDati.QHnd = CSng(Risultati.Qhnd(indexMese).ToString("N2"))
            rigaDati.QWnd = CSng(Risultati.Qwnd(indexMese).ToString("N2"))
            rigaDati.QCnd = CSng(Risultati.QCnd(indexMese).ToString("N2"))
            rigaDati.ElH = CSng(Risultati.EnEl_H(indexMese).ToString("N2"))
            rigaDati.ElW = CSng(Risultati.EnEl_W(indexMese).ToString("N2"))
            rigaDati.ElC = CSng(Risultati.EnEl_C(indexMese).ToString("N2"))
            TabellaH.Add(rigaDati)

            TotaleRiga.QHnd += rigaDati.QHnd
            TotaleRiga.QWnd += rigaDati.QWnd
            TotaleRiga.QCnd += rigaDati.QCnd
            TotaleRiga.ElH += rigaDati.ElH
            TotaleRiga.ElW += rigaDati.ElW
            TotaleRiga.ElC += rigaDati.ElC

        Next

        ' Adding Single values can leave tiny fractional errors, so each total is rounded again.
        TotaleRiga.QHnd = Math.Round(TotaleRiga.QHnd, 2)
        TotaleRiga.QWnd = Math.Round(TotaleRiga.QWnd, 2)
        TotaleRiga.QCnd = Math.Round(TotaleRiga.QCnd, 2)
        TotaleRiga.ElH = Math.Round(TotaleRiga.ElH, 2)
        TotaleRiga.ElW = Math.Round(TotaleRiga.ElW, 2)
        TotaleRiga.ElC = Math.Round(TotaleRiga.ElC, 2)
        TotaleRiga.mese = "tot"
        TabellaH.Add(TotaleRiga)

        DataGridViewX1.DataSource = Nothing
        DataGridViewX1.DataSource = TabellaH
        DataGridViewX1.RowHeadersVisible = False

        DataGridViewX1.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        For Each c As DataGridViewColumn In DataGridViewX1.Columns
            c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            c.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Next

        DataGridViewX1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The total row sits at index 12, after the twelve months, and is shown in italics.
        DataGridViewX1.Rows(12).DefaultCellStyle.Font = New Drawing.Font("segoe ui", 8, FontStyle.Italic)

        initForm()

        Modificato = False
    End Sub


    Public Sub MostraCaldaie()
        On Error Resume Next

        Dim myRisultati As clSostenibilita_Risultati
        myRisultati = frmMain.ilProgetto.RisultatiPost

        Me.cmbElemento.DropDownStyle = ComboBoxStyle.DropDownList

        Me.cmbElemento.BeginUpdate()
        Me.cmbElemento.Items.Clear()
        Me.cmbElemento.Items.AddRange(myRisultati.Generatori.ToArray)
        Me.cmbElemento.DisplayMember = "Text"
        Me.cmbElemento.EndUpdate()

        ' With no generators this assignment fails and is skipped; the panel shows only with two
        ' or more generators.
        Me.cmbElemento.SelectedIndex = 0
        PanelCombo.Visible = (Me.cmbElemento.Items.Count > 1)
    End Sub

    Private Sub cmbElemento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbElemento.SelectedIndexChanged
        New_Load()
    End Sub

End Class
