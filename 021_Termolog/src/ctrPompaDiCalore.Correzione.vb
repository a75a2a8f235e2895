' Implements the editing behaviour of the heat-pump control that is not designer code: it
' refreshes a chart when a performance grid is clicked or edited, draws a divider under the
' correction panel, and enables or disables correction inputs from their checkboxes. The chart
' kind last drawn is held in graficoMostrato and the grid last clicked in lastActiveGrid. Both are
' shared with Grafico and other parts of the class. Which cooling panel is shown depends on
' TipoFunz, the source/fluid pairing of the pump. The fuel archive button reopens the fuel list
' and then reloads the fuel combo.
Imports System.Windows.Forms
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid
Imports ArchiviUI
Imports TERMOLOG.Archivi.Servizi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Solare
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.clGeneratore
Imports System.Data.Common
Imports Syncfusion.Windows.Forms.VisualStyles
Imports Syncfusion.Windows.Forms

Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Kinds of chart that Grafico can draw for the selected grid; Nessuno stands for no chart
    ''' being shown.
    ''' </summary>
    Private Enum E_TIPO_GRAFICO
        CopGue
        PUtile
        PTermicaUtile
        AUX
        Nessuno
    End Enum

    ''' <summary>
    ''' One handler serves all four grids and tells them apart by the sender's reference.
    ''' lastActiveGrid is set before drawing so other code knows which grid is in focus.
    ''' </summary>
    Private Sub gridCopGue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridCopGue.Click, _
                                                                                                      gridPutile.Click, _
                                                                                                      gridPTU.Click, gridAUX.Click
        ' Any error while drawing is swallowed, so a click never raises an exception to the user.
        On Error Resume Next
        lastActiveGrid = sender
        Select Case True
            Case sender Is gridCopGue
                ' The COP/GUE chart is redrawn on every click, while the other three are redrawn
                ' only when a different chart is currently shown, to avoid rebuilding an identical
                ' chart.
                Grafico(E_TIPO_GRAFICO.CopGue)

            Case sender Is gridPutile
                If graficoMostrato <> E_TIPO_GRAFICO.PUtile Then Grafico(E_TIPO_GRAFICO.PUtile)

            Case sender Is gridPTU
                If graficoMostrato <> E_TIPO_GRAFICO.PTermicaUtile Then Grafico(E_TIPO_GRAFICO.PTermicaUtile)


            Case sender Is gridAUX
                If graficoMostrato <> E_TIPO_GRAFICO.AUX Then Grafico(E_TIPO_GRAFICO.AUX)

        End Select
    End Sub
    Private Sub PanelCorrezione_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelCorrezione.Paint
        On Error Resume Next
        ' sender is late-bound, so Height and Width are resolved at run time. Subtracting 1 keeps
        ' the silver line on the last visible pixel row, across the full panel width.
        e.Graphics.DrawLine(Pens.Silver, 0, sender.height - 1, sender.width - 1, sender.height - 1)
    End Sub

#Region "GESTIONE CHECKBOX CURVE DI RAFFRESCAMENTO (MA I NOMI SONO GENERICI PERCHe LE FACCIAMO USARE ANCHE PER IL RISCALDAMENTO !!)"
    ''' <summary>
    ''' The handlers in this region and the next one keep each optional correction field (textbox
    ''' plus its label or labels) editable only while its checkbox is ticked.
    ''' </summary>
    Private Sub chkD_1_2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkD_1_2.CheckedChanged
        lblD_1_2.Enabled = chkD_1_2.Checked
        txt_D_1_2.Enabled = chkD_1_2.Checked
    End Sub
    Private Sub chkD_1_3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkD_1_3.CheckedChanged
        lblD_1_3.Enabled = chkD_1_3.Checked
        txt_D_1_3.Enabled = chkD_1_3.Checked
    End Sub
    Private Sub chkD_1_4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkD_1_4.CheckedChanged
        lblD_1_4.Enabled = chkD_1_4.Checked
        txt_D_1_4.Enabled = chkD_1_4.Checked
    End Sub
#End Region
    ''' <summary>
    ''' Redraws the EER chart after each committed cell edit, so the chart follows the grid
    ''' immediately.
    ''' </summary>
    Private Sub gridEER_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridEER.CurrentCellEditingComplete
        RAFF_GraficoEER()
    End Sub

    ''' <summary>
    ''' Rebuilds the EER chart from column 2 of gridEER, one point per data row. Rows run from 1 to
    ''' RowCount, since row 0 is the header row.
    ''' </summary>
    Private Sub RAFF_GraficoEER()
        On Error Resume Next
        CtrChartEER.SvuotaGrafico()
        Dim titolo As String = ""
        ' The Integer literals are converted to the strings "100", "75", "50" and "25" and become
        ' the X-axis categories, in that order. They line up with the first four grid rows.
        Dim nomeVariabile As New List(Of String)(New String() {100, 75, 50, 25})
        Dim DatiSerie As New Dictionary(Of String, List(Of Double))
        DatiSerie.Add("EER", New List(Of Double))
        Dim maxRiga As Integer = gridEER.RowCount
        For i As Integer = 1 To maxRiga
            If IsNumeric(gridEER.Item(i, 2).Text) Then
                DatiSerie("EER").Add(gridEER.Item(i, 2).CellValue)
            Else
                ' Blank or non-numeric cells are plotted as 0, so every row still gets a point and
                ' the series keeps the same length as the categories.
                DatiSerie("EER").Add(0)
            End If
        Next
        CtrChartEER.SetGrafico_PompeDiCalore(titolo, nomeVariabile.ToArray, DatiSerie, False)
        CtrChartEER.CaricaGrafico(False)
        ' The temporary lists are cleared and released once the chart has been loaded.
        nomeVariabile.Clear() : nomeVariabile = Nothing
        DatiSerie.Clear() : DatiSerie = Nothing
    End Sub

    Private Sub pctArchivio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctArchivioComb.Click
        On Error Resume Next
        ' Opens the fuel archive modally, positioned on the fuel currently shown in the combo.
        ' Using disposes the form when it closes.
        Using frmArchivio As New frm_Combustibili(cmbTipoCombustibile.Text, pProgettoCorrente)
            frmArchivio.ShowDialog()

            ' The archive may have changed while the dialog was open, so the combo is reloaded.
            ' Filter 4 is used when TipoGeneratore is 2, and filter 5 for every other value.
            If TipoGeneratore = 2 Then
                Call Archivi.clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, 4)
            Else
                Call Archivi.clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, 5)
            End If

        End Using
    End Sub

#Region "GESTIONE CHECKBOX CURVE DI RISCALDAMENTO"
    Private Sub chkD_2_2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkD_2_2.CheckedChanged
        txt_D_2_2.Enabled = chkD_2_2.Checked
        lbl_D_2_2.Enabled = chkD_2_2.Checked
    End Sub

    Private Sub chkD_2_3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkD_2_3.CheckedChanged
        txt_D_2_3.Enabled = chkD_2_3.Checked
        lbl_D_2_3.Enabled = chkD_2_3.Checked
    End Sub

    Private Sub chkD_2_4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkD_2_4.CheckedChanged
        txt_D_2_4.Enabled = chkD_2_4.Checked
        txt_D_2_4b.Enabled = chkD_2_4.Checked
        lbl_D_2_4.Enabled = chkD_2_4.Checked
        lbl_D_2_4b.Enabled = chkD_2_4.Checked
    End Sub
    Private Sub chkD_2_5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkD_2_5.CheckedChanged
        txt_D_2_5.Enabled = chkD_2_5.Checked
        lbl_D_2_5.Enabled = chkD_2_5.Checked
    End Sub
    Private Sub chk_D_3_1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_D_3_1.CheckedChanged
        txt_D_3_1.Enabled = chk_D_3_1.Checked
        txt_D_3_1b.Enabled = chk_D_3_1.Checked
        lbl_D_3_1.Enabled = chk_D_3_1.Checked
        lbl_D_3_1b.Enabled = chk_D_3_1.Checked
    End Sub
    Private Sub chk_D_3_2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_D_3_2.CheckedChanged
        txt_D_3_2.Enabled = chk_D_3_2.Checked
        lbl_D_3_2.Enabled = chk_D_3_2.Checked
    End Sub
    Private Sub chk_D_3_3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_D_3_3.CheckedChanged
        txt_D_3_3.Enabled = chk_D_3_3.Checked
        lbl_D_3_3.Enabled = chk_D_3_3.Checked
    End Sub
    Private Sub chk_D_3_4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_D_3_4.CheckedChanged
        txt_D_3_4.Enabled = chk_D_3_4.Checked
        lbl_D_3_4.Enabled = chk_D_3_4.Checked
    End Sub
    Private Sub chk_D_4_1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_D_4_1.CheckedChanged
        txt_D_4_1.Enabled = chk_D_4_1.Checked
        txt_D_4_1b.Enabled = chk_D_4_1.Checked

        lbl_D_4_1.Enabled = chk_D_4_1.Checked
        lbl_D_4_1b.Enabled = chk_D_4_1.Checked
    End Sub
    Private Sub chk_D_4_2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_D_4_2.CheckedChanged
        txt_D_4_2.Enabled = chk_D_4_2.Checked
        lbl_D_4_2.Enabled = chk_D_4_2.Checked
    End Sub
    Private Sub chk_D_4_3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_D_4_3.CheckedChanged
        txt_D_4_3.Enabled = chk_D_4_3.Checked
        txt_D_4_3b.Enabled = chk_D_4_3.Checked

        lbl_D_4_3.Enabled = chk_D_4_3.Checked
        lbl_D_4_3b.Enabled = chk_D_4_3.Checked
    End Sub
    Private Sub chk_D_4_4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_D_4_4.CheckedChanged
        txt_D_4_4.Enabled = chk_D_4_4.Checked
        lbl_D_4_4b.Enabled = chk_D_4_4.Checked
    End Sub
#End Region

    ''' <summary>
    ''' Shows exactly one of PanelD1..PanelD4, matching the source/fluid pairing in TipoFunz. A
    ''' value not listed here leaves the panels' visibility unchanged.
    ''' </summary>
    Private Sub initPanelRaff()
        On Error Resume Next
        Select Case TipoFunz
            Case clPompaDiCalore.E_FonteEnergia_Fluido.Aria_Aria
                PanelD1.Visible = True
                PanelD2.Visible = False
                PanelD3.Visible = False
                PanelD4.Visible = False
            Case clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Acqua
                PanelD1.Visible = False
                PanelD2.Visible = True
                PanelD3.Visible = False
                PanelD4.Visible = False
            Case clPompaDiCalore.E_FonteEnergia_Fluido.Terreno_Acqua
                PanelD1.Visible = False
                PanelD2.Visible = False
                PanelD3.Visible = True
                PanelD4.Visible = False
            Case clPompaDiCalore.E_FonteEnergia_Fluido.Terreno_Aria
                PanelD1.Visible = False
                PanelD2.Visible = False
                PanelD3.Visible = False
                PanelD4.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Parameterless handler signatures for the accumulator and energy change notifications.
    ''' </summary>
    Public Delegate Sub Accumulo_CambiatoEventHandler()
    Public Delegate Sub Energia_CambiataEventHandler()

End Class
