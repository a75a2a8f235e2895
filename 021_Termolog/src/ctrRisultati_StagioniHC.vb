' Shows, for one heated zone chosen in a combo, a chart of the twelve monthly mean outdoor
' temperatures alongside the zone's effective heating and cooling gamma values. The constructor
' builds the chart control and places it in Panel_2014. New_Load then fills the combos, points the
' chart at an HTML file in the temp folder and draws the first zone. StoCaricando is raised while
' the combos are refilled, so the selection event does not redraw partway through. Each redraw
' fetches the envelope results by the zone's GUID and looks the zone up by its id.
Imports TERMOLOG.Archivi.Edificio

Public Class ctrRisultati_StagioniHC
    Dim GUID_UI_Stagioni_H_C_2013 As String = ""
    Private StoCaricando As Boolean
    Friend WithEvents ChartJS_2014 As Strumenti.Chart.ctrChartJS
    Public Sub New()

        InitializeComponent()

        ' From here on, any failing step is skipped and the rest still runs, so a missing resource
        ' does not stop the chart from being added to the panel.
        On Error Resume Next

        ChartJS_2014 = New Strumenti.Chart.ctrChartJS
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_StagioniHC))
        resources.ApplyResources(ChartJS_2014, "ChartJS_2014")
        ChartJS_2014.BackColor = System.Drawing.Color.White
        ChartJS_2014.Bordo = False
        ChartJS_2014.Name = "ChartJS_2014"
        Panel_2014.Controls.Add(ChartJS_2014)
    End Sub

    Private Sub cmb2014_QualeZona_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb2014_QualeZona.SelectedIndexChanged
        If StoCaricando Then Exit Sub
        Mostra_Risultati_Stagione_H_C_2013()
    End Sub

    Public Sub New_Load()
        On Error Resume Next

        New_Load_PreparaVuoto()

        ChartJS_2014.NomeFile = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "RISULTATI_CHART_STAGIONE.html")
        Application.DoEvents()
        Mostra_Risultati_Stagione_H_C_2013()
    End Sub
    Public Sub New_Load_PreparaVuoto()
        On Error Resume Next
        ' Stays True until the zone combo is filled, because setting SelectedIndex raises the
        ' handled SelectedIndexChanged event, which would otherwise redraw the chart.
        StoCaricando = True


        Archivi.ClGlobal.edificio.CaricaInCombo_Certificazione_Riscaldamento_2013(Archivi.ClGlobal.prog, cmbUI_Stagioni_H_C_2013, False)
        cmbUI_Stagioni_H_C_2013.SelectedIndex = 0
        PanelUI_Stagioni.Visible = False
        ChartJS_2014.SvuotaGrafico()

        cmb2014_QualeZona.BeginUpdate()
        cmb2014_QualeZona.Items.Clear()
        ' Zones are read from index 1 to gb_numZone. With zero zones the combo stays empty and no
        ' index is selected.
        For i As Int16 = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
            Dim itm As New Strumenti.clElementoComboInfoAggiuntiva
            itm.Text = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Nome
            ' The id stored with each item is what Mostra_Risultati_Stagione_H_C_2013 reads back
            ' to find both the zone's GUID and its results.
            itm.InfoAggiuntiva = Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id
            cmb2014_QualeZona.Items.Add(itm)
        Next
        cmb2014_QualeZona.DisplayMember = "Text"
        If cmb2014_QualeZona.Items.Count > 0 Then cmb2014_QualeZona.SelectedIndex = 0
        cmb2014_QualeZona.EndUpdate()
        StoCaricando = False


    End Sub
    Private Sub Mostra_Risultati_Stagione_H_C_2013()
        On Error Resume Next
        Dim ZR As clZonaRiscaldata_11300
        Application.DoEvents()

        Dim id As Integer = CType(cmb2014_QualeZona.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        Dim D As clSalvataggio_Involucro_2013 = ctrRisultati_Legge90.GetDettagliInvolucro(Archivi.ClGlobal.prog.IstanzaProprieta.GetGUIDUIZona(id))

        ZR = D.outINV_ZoneRiscaldate.Find(id)

        ' The message is shown only outside loading, when the chosen zone has no calculated
        ' results.
        If StoCaricando = False AndAlso ZR Is Nothing Then
            MsgBox(My.Resources.E_necessario_effettuare_il_cal0, MsgBoxStyle.Information, "TERMOLOG")
        Else
            Grafici_2014(ZR)
        End If


    End Sub

    Private Sub Grafici_2014(ByVal ZR As clZonaRiscaldata_11300)

        On Error Resume Next
        ChartJS_2014.SvuotaGrafico()
        Dim DatiMedie As New List(Of Double)
        Dim DatiSER As New List(Of Double?)
        Dim DatiRAF As New List(Of Double?)

        For i As Integer = 1 To 12
            ' Result arrays are zero based, hence i - 1 for month i.
            DatiMedie.Add(Archivi.ClGlobal.prog.Comune_Temperatura_MediaMensile_CALCOLO(i - 1))
            ' The heating season may wrap past December. With start month 10 and end month 4,
            ' months 1 to 4 and 10 to 12 get a value, while 5 to 9 get Nothing and leave a gap in
            ' the series.
            If i <= Archivi.ClGlobal.prog.istanzaComune.MeseFINALE_RISC OrElse i >= Archivi.ClGlobal.prog.istanzaComune.MeseINIZIALE_RISC Then
                DatiSER.Add(CDbl(ZR.outINV.risultatiH.gammaH_EFF(i - 1)))
            Else
                DatiSER.Add(Nothing)
            End If

            ' Cooling values are plotted only for months flagged as cooled; every other month is
            ' left empty.
            If (Archivi.ClGlobal.prog.MeseRaffrescato(i - 1)) Then
                DatiRAF.Add(CDbl(ZR.outINV.risultatiC.gammaC_EFF(i - 1)))
            Else
                DatiRAF.Add(Nothing)
            End If
        Next

        ChartJS_2014.SetGrafico_RisultatiStagione(DatiMedie, DatiSER, DatiRAF, ZR.outINV.primoGiornoH, ZR.outINV.ultimoGiornoH, ZR.outINV.primoGiornoC, ZR.outINV.ultimoGiornoC)

        ChartJS_2014.CaricaGrafico(False, "", 0.0F)

        DatiMedie = Nothing
        DatiSER = Nothing
        DatiRAF = Nothing

    End Sub

    Private Sub PanelUI_Stagioni_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelUI_Stagioni.Paint, Panel10.Paint
        ' Draws a silver line on the bottom pixel row of either panel; using height - 1 keeps the
        ' line inside the client area.
        e.Graphics.DrawLine(Pens.Silver, 0, sender.height - 1, sender.width - 1, sender.height - 1)

    End Sub
End Class
