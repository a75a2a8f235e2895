' Builds and shows up to five accounting reports, each in its own grid: millesimi, management
' expenses, involuntary consumption, an expense statement and a consumption statement. New_Load
' places the panels and grids either all in tabs or one alone, runs Globale.ilCondo.Calcola, fills
' the service combo and then calls Mostra. Mostra picks a Report_ method by the selected tab
' index, and each one wraps its grid in a fresh clGriglia_ object that fills it. New_Load must run
' first, because it sets the tab index that Mostra and Esporta_XLS both read.
Imports System.IO
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione
Public Class ctrContabilizzazione_Millesimi

	Private pDemo As Boolean

	Private GrigliaMillesimi As clGriglia_Millesimi
    Private GrigliaGestione As clGriglia_SpeseGestionali
	Private GrigliaInvolontario As clGriglia_ConsumoInvolontario
	Private GrigliaProspettoSpese As clGriglia_ProspettoSpese
	Private GrigliaProspettoConsumi As clGriglia_ProspettoConsumi

	''' <summary>
	''' Each value except Tutto is one more than the index of its tab, which New_Load relies on when
	''' it selects a tab.
	''' </summary>
	Public Enum E_COSA
		Tutto = 0
		Millesimi = 1
		Gestione = 2
		Involontario = 3
		Spese = 4
		Consumi = 5
	End Enum

#Region "generali"
	''' <summary>
	''' On Error Resume Next skips any failing step silently and carries on with the rest.
	''' </summary>
	Public Sub New_Load(ByVal _demo As Boolean, ByVal cosa As E_COSA)
		On Error Resume Next

		pDemo = _demo

		ChartMillesimi.NomeFile = System.IO.Path.Combine(Globale.folderTemp, "CHART_MILLESIMI.html")
		ChartGestione.NomeFile = System.IO.Path.Combine(Globale.folderTemp, "CHART_GESTIONE.html")

		' Each call starts from empty tab pages; in Tutto mode every panel or grid is then
		' re-added to its own page.
		TabPageAdv1.Controls.Clear()
		TabPageAdv3.Controls.Clear()
		TabPageAdv4.Controls.Clear()
		TabPageAdv5.Controls.Clear()
		TabPageAdv6.Controls.Clear()

		Select Case cosa
			Case E_COSA.Millesimi
				' In single-report mode the control is hosted directly on this control and brought
				' to the front, while the tab control is hidden.
				Me.Controls.Add(PanelMillesimi)
				PanelMillesimi.BringToFront()
			Case E_COSA.Gestione
				Me.Controls.Add(PanelSpesaEnergetica)
				PanelSpesaEnergetica.BringToFront()
			Case E_COSA.Involontario
				Me.Controls.Add(gridInv)
				gridInv.BringToFront()
			Case E_COSA.Spese
				Me.Controls.Add(gridSpese)
				gridSpese.BringToFront()
			Case E_COSA.Consumi
				Me.Controls.Add(gridConsumi)
				gridConsumi.BringToFront()
			Case E_COSA.Tutto
				TabPageAdv1.Controls.Add(PanelMillesimi)
				TabPageAdv3.Controls.Add(PanelSpesaEnergetica)
				TabPageAdv4.Controls.Add(gridInv)
				TabPageAdv5.Controls.Add(gridSpese)
				TabPageAdv6.Controls.Add(gridConsumi)
		End Select

		' Even when hidden, the tab control's SelectedIndex still decides what Mostra builds and
		' what Esporta_XLS exports.
		TabControlAdv1.Visible = (cosa = E_COSA.Tutto)

		PanelMillesimi.Visible = (cosa = E_COSA.Tutto OrElse cosa = E_COSA.Millesimi)
		PanelSpesaEnergetica.Visible = (cosa = E_COSA.Tutto OrElse cosa = E_COSA.Gestione)
		gridInv.Visible = (cosa = E_COSA.Tutto OrElse cosa = E_COSA.Involontario)
		gridSpese.Visible = (cosa = E_COSA.Tutto OrElse cosa = E_COSA.Spese)
		gridConsumi.Visible = (cosa = E_COSA.Tutto OrElse cosa = E_COSA.Consumi)

        ' The totals are computed before the reports read them.
        Globale.ilCondo.Calcola()
        cmbServizio.Items.Clear()
        If Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioH = True Then cmbServizio.Items.Add("Servizio H")
        If Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioW = True Then cmbServizio.Items.Add("Servizio W")
        If Globale.ilCondo.Contabilizzazione.DatiGenerali.ServizioC = True Then cmbServizio.Items.Add("Servizio C")
        cmbServizio.Enabled = (cmbServizio.Items.Count > 0)
        ' Setting the index fires cmbServizio_SelectedIndexChanged, which only rebuilds the report
        ' once this control is visible.
        cmbServizio.SelectedIndex = 0

        If cosa <> E_COSA.Tutto Then
			' Tag "a" makes TabControlAdv1_SelectedIndexChanged return early, so changing the tab
			' here builds nothing. Mostra then builds once below. For example, Spese = 4 selects
			' index 3, and Mostra then runs Report_ProspettoSpese.
			TabControlAdv1.Tag = "a"
			TabControlAdv1.SelectedIndex = cosa - 1
			TabControlAdv1.Tag = ""
		End If

		Mostra()

	End Sub

	''' <summary>
	''' Both charts are hidden first, and only the chart of the report just built is shown again.
	''' Tabs 2 to 4 have no chart, so both charts stay hidden for them.
	''' </summary>
	Public Sub Mostra()
		On Error Resume Next

		ChartMillesimi.Visible = False
		ChartGestione.Visible = False

		' Lets pending UI messages run before the slower report build.
		Application.DoEvents()
		Select Case TabControlAdv1.SelectedIndex
			Case 0 ' millesimi
				Report_Millesimi()
				ChartMillesimi.Visible = True
			Case 1 ' SpeseGestionali 
				Report_SpeseGestionali()
				ChartGestione.Visible = True
			Case 2 ' Consumo Involontario
				Report_ConsumoInvolontario()
			Case 3 ' Prospetto Spese
				Report_ProspettoSpese()
			Case 4 ' Prospetto Consumi
				Report_ProspettoConsumi()
		End Select

	End Sub
#End Region

#Region "Report"

	Private Sub Report_Millesimi()
		On Error Resume Next

		' If the combo text matches none of the three labels, SERVIZIO keeps the enum's default
		' value of zero.
		Dim SERVIZIO As clGriglia_Base.E_SERVIZIO
		If cmbServizio.Text = "Servizio H" Then
			SERVIZIO = clGriglia_Base.E_SERVIZIO.H
		ElseIf cmbServizio.Text = "Servizio W" Then
			SERVIZIO = clGriglia_Base.E_SERVIZIO.W
		ElseIf cmbServizio.Text = "Servizio C" Then
			SERVIZIO = clGriglia_Base.E_SERVIZIO.C
		End If
        GrigliaMillesimi = New clGriglia_Millesimi(Globale.ilCondo, gridMillesimi, SERVIZIO, chkOccupante.Checked, ChartMillesimi)
		GrigliaMillesimi.CreazioneTabelle()

		' Fits the panel to all rows, with one extra pixel per row. For example, 20 rows of height
		' 18 give 380; if the tab page minus the filter bar is 500, then 500 is used instead.
		Dim altezza As Single = gridMillesimi.RowCount * (gridMillesimi.DefaultRowHeight + 1)
		If altezza < (TabPageAdv1.Height - PanelFiltroMillesimi.Height) Then
			altezza = TabPageAdv1.Height - PanelFiltroMillesimi.Height
		End If
		PanelMillesimiMain.Height = altezza

		gridMillesimi.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

		GrigliaMillesimi.MostraGrafico()

	End Sub
	Private Sub Report_SpeseGestionali()
		On Error Resume Next
        GrigliaGestione = New clGriglia_SpeseGestionali(Globale.ilCondo, gridGestione, ChartGestione)
        GrigliaGestione.CreazioneTabelle()
        ' Here the height is exactly rows times row height, with no extra pixel per row.
        gridGestione.Height = gridGestione.RowCount * gridGestione.DefaultRowHeight

		GrigliaGestione.MostraGrafico()
	End Sub
	Private Sub Report_ConsumoInvolontario()
		On Error Resume Next
        GrigliaInvolontario = New clGriglia_ConsumoInvolontario(Globale.ilCondo, gridInv)
        GrigliaInvolontario.CreazioneTabelle()
    End Sub
	Private Sub Report_ProspettoSpese()
		On Error Resume Next
        GrigliaProspettoSpese = New clGriglia_ProspettoSpese(Globale.ilCondo, gridSpese, Nothing)
		GrigliaProspettoSpese.CreazioneTabelle()
        ' In demo mode the filled grid's values are overwritten after the table is built.
        If pDemo = True Then TERMOLOG.Strumenti.Griglia.ValoriDemo(gridSpese)
    End Sub
	Private Sub Report_ProspettoConsumi()
		On Error Resume Next
        GrigliaProspettoConsumi = New clGriglia_ProspettoConsumi(Globale.ilCondo, gridConsumi, Nothing)
		GrigliaProspettoConsumi.CreazioneTabelle()
        If pDemo = True Then TERMOLOG.Strumenti.Griglia.ValoriDemo(gridConsumi)
    End Sub
#End Region

	Private Sub PanelFiltroMillesimi_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelFiltroMillesimi.Paint
		On Error Resume Next
		e.Graphics.DrawLine(Pens.Silver, 0, PanelFiltroMillesimi.Height - 1, PanelFiltroMillesimi.Width, PanelFiltroMillesimi.Height - 1)
	End Sub

	Private Sub cmbServizio_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbServizio.SelectedIndexChanged
		' The visibility check stops a rebuild while New_Load fills the combo before the control
		' is shown.
		If Me.Visible Then Report_Millesimi()
	End Sub

	Private Sub chkOccupante_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOccupante.CheckedChanged
		' Toggling the checkbox always rebuilds the millesimi table with the new flag.
		Report_Millesimi()
	End Sub

	Private Sub TabControlAdv1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlAdv1.SelectedIndexChanged
		' Skips the change made in New_Load while Tag is "a".
		If TabControlAdv1.Tag = "a" Then Exit Sub
		Mostra()
	End Sub

	Private Sub ChartMillesimi_Resize(sender As Object, e As System.EventArgs) Handles ChartMillesimi.Resize
		' The chart is reloaded on each resize so it is redrawn at the new size.
		ChartMillesimi.CaricaGrafico(False, "", 0)
	End Sub

	Private Sub ChartGestione_Resize(sender As Object, e As System.EventArgs) Handles ChartGestione.Resize
		ChartGestione.CaricaGrafico(False, "", 0)
	End Sub

    Public Sub Esporta_XLS()
        On Error Resume Next
        ' The new empty grid is replaced by the selected tab's grid; with no tab matched, that
        ' empty grid is what gets exported.
        Dim gg As New Syncfusion.Windows.Forms.Grid.GridControl
        Select Case TabControlAdv1.SelectedIndex
            Case 0 ' millesimi
                gg = gridMillesimi
            Case 1 ' SpeseGestionali 
                gg = gridGestione
            Case 2 ' Consumo Involontario
                gg = gridInv
            Case 3 ' Prospetto Spese
                gg = gridSpese
            Case 4 ' Prospetto Consumi
                gg = gridConsumi
        End Select
		' The file is named after the selected tab's caption and placed in the projects folder.
		Dim nomefile As String = Path.Combine(Programma.Folder_Progetti, TabControlAdv1.SelectedTab.Text & ".xls")
		TERMOLOG.Strumenti.Griglia.EsportaXLS(gg, nomefile, Globale.folderTemp, False, True)
		' Err keeps the last error raised by any earlier step, so a single message reports a
		' failure from anywhere in the method.
		If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation)
	End Sub

End Class
End Namespace
