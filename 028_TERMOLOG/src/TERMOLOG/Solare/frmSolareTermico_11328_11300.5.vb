' Event handlers and helpers for a solar thermal design form. They load a chosen collector into
' the shared solar instance and the pPannello_* efficiency coefficients, plot the efficiency curve
' from those coefficients, show one panel per ribbon tab, and enable or lock inputs as the
' service, system type, configuration and storage location combos change. Several paths chain
' together: the service combo resets the system type and then calls AbilitaDisabilitaTAB, and the
' parameters dialog writes the coefficients before diagramma redraws through Rendimento. Most
' handlers set pModificato, which NuovoImpianto reads to decide whether to ask about saving. Many
' routines use On Error Resume Next, so a failing statement is skipped and execution continues.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Opzioni
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Solare.CartaSolare
Imports System.Math
Imports System.Drawing
Imports TERMOLOG.Solare.Helper
Imports System.Web
Imports TERMOLOG.Archivi.Solare

Imports TERMOLOG.Solare.ExportSolare

Imports TERMOLOG.Archivi.EnumerazioniDati
Imports TERMOLOG.Archivi.ArchivioComponente
Imports TERMOLOG.Solare.Calcoli

Imports TERMOLOG.Solare.Richieste_Progetto
Imports TERMOLOG.Numerica
Imports TERMOLOG.Solare.ControlliVideo

Imports TERMOLOG.Archivi.Abilitazione
Imports LOGICAL.Strumenti.frmAggiornamento

Imports TERMOLOG.WordProcessor

Imports System.IO
Imports LOGICAL.Strumenti
Imports TERMOLOG.Archivi.ArchivioComponente.Elemento
Imports Syncfusion.Windows.Forms.Chart
Imports Syncfusion.Drawing

Namespace TERMOLOG.Solare
    Partial Public Class frmSolareTermico_11328_11300
        Inherits DevComponents.DotNetBar.RibbonForm

        Private Sub SelezionaPannello(ByVal id As Long)

            On Error Resume Next

            ' The instance fields are reset to placeholders first, so an id of zero or less leaves
            ' "-" texts and zero areas and temperatures.
            pIstanzaSolare.Depliant = ""
            pIstanzaSolare.Marca = "-"
            pIstanzaSolare.Modello = "-"
            pIstanzaSolare.Descrizione = "-"
            pIstanzaSolare.SupEst = 0
            pIstanzaSolare.SupAp = 0
            pIstanzaSolare.SupAss = 0
            pIstanzaSolare.TMax = 0
            pIstanzaSolare.TStagn = 0
            If id > 0 Then

                Dim pb As New clPannelloSolare
                If id = -99 Then
                    pb = pIstanzaSolare.pannelloTh 'un pannello non presente nel db
                Else
                    ' The collector is read from the archive by id; afterwards the loop removes
                    ' the first combo entry whose Id is -99.
                    pb.readFromDB(id, Nothing)
                    'rimuovo il pannello corrente dall'elenco
                    For i As Integer = 0 To Me.cmbCollettore.Items.Count - 1
                        If CType(Me.cmbCollettore.Items.Item(i), Strumenti.clElementoCombo).Id = -99 Then
                            Me.cmbCollettore.Items.RemoveAt(i)
                            ' Exit For stops right after the removal, so the loop never indexes
                            ' past the shortened item list.
                            Exit For
                        End If
                    Next
                End If

                pIstanzaSolare.pannelloTh = pb
                'Carico profilo termico
                pPannello_Eta0 = pb.GradoRendimento
                pPannello_a1 = pb.K1
                pPannello_a2 = pb.K2
                pPannello_IAM = pb.IAM
                ' Each row of the panel grid gets this collector's absorber area in column 2,
                ' formatted to three decimals; butCalcolaWaux_sol and LinkLabelParametri read it
                ' back from row 1.
                For i As Integer = 1 To Me.gridPannelli.RowCount
                    Me.gridPannelli(i, 2).Text = Format(pb.SupAssorbente, "0.000")
                Next

                pIstanzaSolare.Depliant = pb.Depliant
                pIstanzaSolare.Marca = pb.Marca
                pIstanzaSolare.Modello = pb.Modello
                pIstanzaSolare.Descrizione = IIf(pb.Note Is Nothing, "", pb.Note)
                pIstanzaSolare.SupEst = pb.SupEsterna
                pIstanzaSolare.SupAp = pb.SupApertura
                pIstanzaSolare.SupAss = pb.SupAssorbente
                pIstanzaSolare.TMax = pb.MaxTempEsercizio
                pIstanzaSolare.TStagn = pb.TempStagnazione
                ' The collector type is turned into a fixed Italian description for printing; a
                ' type not listed here leaves the previous text.
                Select Case pb.Tipo
                    Case clPannelloSolare.E_TIPO_COLLETTORE.COLLETTORE_PIANO
                        pIstanzaSolare.TipoCollettore_PerStampa = "Collettore piano vetrato"
                    Case clPannelloSolare.E_TIPO_COLLETTORE.COLLETTORE_TUBI_SOTTOVUOTO_ASSORBITORE_PIANO
                        pIstanzaSolare.TipoCollettore_PerStampa = "Collettore a tubi sottovuoto con assorbitore piano"
                    Case clPannelloSolare.E_TIPO_COLLETTORE.COLLETTORE_TUBI_SOTTOVUOTO_ASSORBITORE_CIRCOLARE
                        pIstanzaSolare.TipoCollettore_PerStampa = "Collettore a tubi sottovuoto con assorbitore circolare"
                    Case clPannelloSolare.E_TIPO_COLLETTORE.COLLETTORE_PIANO_NON_VETRATO
                        pIstanzaSolare.TipoCollettore_PerStampa = "Collettore piano non vetrato"
                End Select
                pb = Nothing


            End If


        End Sub

        ''' <summary>
        ''' Draws the efficiency curve from the current pPannello_* coefficients and saves the chart
        ''' as an image in folderTemp.
        ''' </summary>
        Private Sub diagramma()
            On Error Resume Next

            ChartControl2.Series.Clear()
            Dim tickLabel As Integer
            Dim Istogramma As Integer

            ' Up to 30 samples are taken at x = 0, 0.01, 0.02 and so on.
            Dim nPunti As Integer = 30

            Dim h As Integer = 0

            ChartControl2.Width = 600
            ChartControl2.Height = 175
            ChartControl2.BackColor = Color.White
            Dim SerieRendimento As New ChartSeries("Rendimento")
            Dim x As Single = 0

            For i As Integer = 1 To nPunti
                ' h is incremented before the test, so on exit it counts the iterations including
                ' the one that stopped the loop.
                h += 1
                If Rendimento(x) > 0 Then
                    SerieRendimento.Points.Add(h - 1, Rendimento(x))
                Else
                    ' The curve stops at the first non-positive efficiency. Example: if it first
                    ' drops to zero or below at x = 0.05, h is 6, the points sit at indices 0 to
                    ' 4, and the axis maximum h - 2 is 4. If every sample stays positive, h ends
                    ' at 30 and the maximum is 28.
                    Exit For
                End If
                x += 0.01
            Next
            ChartControl2.Visible = True
            ChartControl2.PrimaryXAxis.Title = "(Tm-Ta)/Eg [K/(W/m²)]"
            ChartControl2.PrimaryYAxis.Title = "Efficienza"
            'Range delle ascisse
            ChartControl2.PrimaryXAxis.RangeType = ChartAxisRangeType.Set
            ChartControl2.PrimaryXAxis.Range.Min = 0
            ChartControl2.PrimaryXAxis.Range.Max = h - 2

            ChartControl2.PrimaryXAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.UserMode
            ChartControl2.PrimaryXAxis.Labels.Clear()

            ChartControl2.PrimaryXAxis.LabelRotateAngle = -45
            ChartControl2.PrimaryXAxis.LabelRotate = True

            ' In user mode each X label is placed at integer position p with the text p × 0.01,
            ' which matches the x used for the point at that index.
            Dim x1 As Single = 0
            For i As Integer = 0 To h - 1
                ChartControl2.PrimaryXAxis.Labels.Add( _
                       New ChartAxisLabel(Format(x1, "#,##0.00"), _
                       System.Drawing.Color.Black, _
                       New Font("tahoma", 8), _
                       tickLabel, _
                       "", ChartValueType.Custom))
                tickLabel += 1
                x1 += 0.01
            Next

            ChartControl2.PrimaryYAxis.RangeType = ChartAxisRangeType.Set
            ChartControl2.PrimaryYAxis.Range.Interval = 0.1
            ChartControl2.PrimaryYAxis.Range.Min = 0
            ChartControl2.PrimaryYAxis.Range.Max = 1


            tickLabel = 0

            ' The eleven Y labels run from 0 to 1 in steps of 0.1, the same as the fixed Y range
            ' set above.
            Dim y As Single = 0
            'Asse Y
            ChartControl2.PrimaryYAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.UserMode
            ChartControl2.PrimaryYAxis.Labels.Clear()
            For i As Integer = 0 To 10
                ChartControl2.PrimaryYAxis.Labels.Add( _
                        New ChartAxisLabel(Format(y, "#,##0.000"), _
                        System.Drawing.Color.Black, _
                        New Font("tahoma", 8), _
                        y, _
                        "", _
                        ChartValueType.Custom))

                tickLabel += 1
                y += 0.1
            Next


            ' An extra label is placed at exactly 1, whatever value the Single accumulated by
            ' repeated additions of 0.1 reached in the loop.
            y = 1
            ChartControl2.PrimaryYAxis.Labels.Add( _
                        New ChartAxisLabel(Format(y, "#,##0.000"), _
                        System.Drawing.Color.Black, _
                        New Font("tahoma", 8), _
                        y, _
                        "", _
                        ChartValueType.Custom))


            For j As Integer = 0 To SerieRendimento.Points.Count - 1
                ' Each point's text is its efficiency value; the series style below turns
                ' DisplayText off.
                SerieRendimento.Styles(j).Text = String.Format("{0}", SerieRendimento.Points(j).YValues(0))
            Next

            SerieRendimento.Text = SerieRendimento.Name
            SerieRendimento.Type = ChartSeriesType.Line

            ChartControl2.Series.Add(SerieRendimento)

            ' The series were cleared at the start and only one is added, so the loop runs once,
            ' with Istogramma at 0, and applies the green 50% pattern.
            For Each sr As ChartSeries In ChartControl2.Series

                ChartControl2.Series(sr.Name).Style.DisplayText = False
                ChartControl2.Series(sr.Name).Style.TextOrientation = ChartTextOrientation.Horizontal

                Select Case Istogramma
                    Case 0
                        ChartControl2.Series(sr.Name).Style.Interior = New BrushInfo(Syncfusion.Drawing.PatternStyle.Percent50, Color.White, Color.FromArgb(&H33, &HCC, &H33))
                    Case 1
                        ChartControl2.Series(sr.Name).Style.Interior = New BrushInfo(Color.Red)
                End Select

                Istogramma += 1
            Next


            ChartControl2.ShowToolTips = True
            ChartControl2.Redraw(True)
            ChartControl2.Refresh()



            ChartControl2.SaveImage(IO.Path.Combine(folderTemp, "rendimento.bmp"))

        End Sub

        ''' <summary>
        ''' Efficiency is eta0/100 - a1·x - (a2/1000)·x². Example: eta0 = 80, a1 = 3.5, a2 = 15 at x
        ''' = 0.05 gives 0.8 - 0.175 - 0.0000375 ≈ 0.625.
        ''' </summary>
        Private Function Rendimento(ByVal x As Single) As Single
            On Error Resume Next
            Return (pPannello_Eta0 / 100) - (pPannello_a1 * x) - ((pPannello_a2 / 1000) * x ^ 2)
        End Function

        Private Function Demo() As Boolean
            Return pVersioneDEMO
        End Function

        ''' <summary>
        ''' Opens the climate archive editor for the project's town only after a town has been
        ''' searched for and exists in the solar archive; otherwise it shows a message and moves
        ''' focus.
        ''' </summary>
        Public Sub Comune_VisualizzaArchivio()

            On Error Resume Next

            If CtrDatiProgetto1.MaiCercato Then
                MsgBox(My.Resources.Seleziona_un_comune_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione0)
                CtrDatiProgetto1.cmbComune.Focus()
            Else
                If Not Comune.Comune_Esiste_Solari_SqlCE(CtrDatiProgetto1.Comune) Then
                    MsgBox(My.Resources.Il_comune_che_hai_specificato_, MsgBoxStyle.Information, My.Resources.Attenzione0)
                    CtrDatiProgetto1.Focus()
                Else
                    Dim id As Integer = ArchivioGenerale.DAComune.GetIDComuneFromNome(Nome_db, CtrDatiProgetto1.Comune)
                    HelperComune.Mostra_ModificaComune(Me, id)
                    pModificato = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' The ACS dialog works on the current instance. On OK the instance is replaced by the
        ''' dialog's copy, then the storage temperature and the ACS demand are recalculated from it.
        ''' pModificato is set even when the dialog is cancelled.
        ''' </summary>
        Private Sub FrmInserimentoDatiACS()
            On Error Resume Next
            Dim f As New frmACS_11328_11300(pIstanzaSolare, pIstanzaSolare.MEMO_TipoAttivitaACS_2014)
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                pIstanzaSolare = f.IstanzaSolare
                AggiornaTempAccumulo()
                Calcola_FabbisognoACS()
            End If
            f = Nothing
            pModificato = True
        End Sub

        ''' <summary>
        ''' Shows the demand panels that the selected service needs. Panels are only ever made
        ''' visible here. The insulation combo is enabled only when configuration index 1 is chosen,
        ''' and for heating-only with system type 1 it is disabled whatever the configuration.
        ''' </summary>
        Private Sub AbilitaDisabilitaTAB()
            On Error Resume Next
            Select Case TERMOLOG.Archivi.Solare.clSolare.SERVIZIO_DaStringAEnum(cmbACS_Riscaldamento.Text)
                Case clSolare.E_SERVIZIO.W
                    ExpandablePanelFabbisognoACS.Visible = True
                    Select Case cmbConfigurazioneImpianto.SelectedIndex
                        Case 0
                            Me.cmbIsolamento.Enabled = False
                        Case 1
                            Me.cmbIsolamento.Enabled = True
                    End Select
                Case clSolare.E_SERVIZIO.H
                    ExpandablePanelFabbisognoRISC.Visible = True
                    Select Case cmbTipoDiSistema.SelectedIndex
                        Case 0
                            Select Case cmbConfigurazioneImpianto.SelectedIndex
                                Case 0
                                    Me.cmbIsolamento.Enabled = False
                                Case 1
                                    Me.cmbIsolamento.Enabled = True
                            End Select
                        Case 1
                            Me.cmbIsolamento.Enabled = False
                    End Select
                Case clSolare.E_SERVIZIO.HW
                    ExpandablePanelFabbisognoRISC.Visible = True
                    ExpandablePanelFabbisognoACS.Visible = True
                    Select Case cmbConfigurazioneImpianto.SelectedIndex
                        Case 0
                            Me.cmbIsolamento.Enabled = False
                        Case 1
                            Me.cmbIsolamento.Enabled = True
                    End Select
            End Select
            ' When started from outside, the storage panel is hidden even if a case above applied.
            If pAvviatoDaEsterno Then ExpandablePanelFabbisognoAccumulo.Visible = False
            pModificato = True
        End Sub

        ''' <summary>
        ''' Storage room temperature: index 0 fills in the internal temperature for the building
        ''' classification and leaves it editable. Indexes 1 to 3 show the "calculated" text and
        ''' lock the box. No selection (-1) changes nothing.
        ''' </summary>
        Private Sub AggiornaTempAccumulo()
            On Error Resume Next
            If pIstanzaSolare Is Nothing Then Exit Sub
            Select Case cmbUbicazioneAccumulo.SelectedIndex
                Case 0 '=  Interna riscaldata
                    txtTeta_a.Text = Format(clSolare.TemperaturaInternaRispettoAllaClassificazione(pIstanzaSolare.Classificazione), "0.0")
                    txtTeta_a.Enabled = True
                Case 1 '=  Interna esposta
                    txtTeta_a.Text = My.Resources.calcolato
                    txtTeta_a.Enabled = False
                Case 2 '= Esterna
                    txtTeta_a.Text = My.Resources.calcolato
                    txtTeta_a.Enabled = False
                Case 3 ' Fuori dal volume trattato
                    txtTeta_a.Text = My.Resources.calcolato
                    txtTeta_a.Enabled = False
            End Select

        End Sub

        ''' <summary>
        ''' Starts a new project unless the form was opened from outside. It continues only when
        ''' TestDemo returns True.
        ''' </summary>
        Private Sub NuovoImpianto()
            On Error Resume Next
            If pAvviatoDaEsterno Then Exit Sub

            controllaPresenzaChiaveAllAvvio()

            If Not TestDemo() = False Then
                If pProgettoAperto Then
                    If pModificato Then
                        ' Yes saves first and aborts if saving returns Cancel. No discards the
                        ' temp folder. Cancel leaves the current project untouched.
                        Select Case MsgBox(My.Resources.Attenzione_il_progetto_corrent, MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, My.Resources.Attenzione0)
                            Case MsgBoxResult.No
                                IO_SvuotaTemp()
                            Case MsgBoxResult.Cancel
                                Exit Sub
                            Case MsgBoxResult.Yes
                                Dim x As MsgBoxResult = IO_Salva(False)
                                If x <> MsgBoxResult.Cancel Then ' L'utente vuole salvare
                                Else
                                    Exit Sub
                                End If
                        End Select
                    Else
                        IO_SvuotaTemp()
                    End If
                End If
                ' The flag is cleared before IO_Nuovo, so the fresh project starts as unmodified.
                pModificato = False
                IO_Nuovo()
            End If
        End Sub

#Region "Generale"

        ''' <summary>
        ''' Hides every panel, then shows only the one for the selected ribbon tab, refreshing its
        ''' data first.
        ''' </summary>
        Private Sub Generale_Stato()
            On Error Resume Next

            PanelDatiGenerali.Visible = False
            PanelRisultati.Visible = False
            PanelPannello.Visible = False
            PanelCartaSolare2.Visible = False
            PanelFabbisogni.Visible = False

            If RibbonControl1.SelectedRibbonTabItem Is TABDatiGenerali Then
                ' The project data control is registered before the climate data are recalculated,
                ' so the calculation sees the latest entries.
                CtrDatiProgetto1.Registra()

                CalcolaDatiClimatici_2013()
                Me.PanelDatiGenerali.Visible = True
            End If

            If RibbonControl1.SelectedRibbonTabItem Is TabCartaSolare Then
                ' The 3D sun chart option is offered only when the form was opened from outside.
                Me.RadioButtonSunChart_3D.Visible = pAvviatoDaEsterno

                istanziaCartaSolare()
                cartaSolare()

                Me.PanelCartaSolare2.Visible = True
                ' DoEvents lets the newly shown panel paint before control returns.
                Application.DoEvents()


            End If


            If RibbonControl1.SelectedRibbonTabItem Is TabPannello Then
                Me.PanelPannello.Visible = True
            End If

            If RibbonControl1.SelectedRibbonTabItem Is TabFabbisogni Then
                ' The service is assigned before the system type. If this assignment changes the
                ' selection, its handler forces the system type to index 0, and the next line then
                ' restores the stored value.
                Me.cmbACS_Riscaldamento.Text = clSolare.SERVIZIO_DaEnumAString(pIstanzaSolare.cmbACS_Riscaldamento)
                Me.cmbTipoDiSistema.SelectedIndex = pIstanzaSolare.cmbTipoDiSistema

                Me.PanelFabbisogni.Visible = True
            End If


            If RibbonControl1.SelectedRibbonTabItem Is TabCalcolo Then
                Me.PanelRisultati.Visible = True

                Application.DoEvents()
            End If


        End Sub

#End Region

        ''' <summary>
        ''' Outside the demo it returns True. In a trial demo it shows the demo message and returns
        ''' False. Otherwise the answer depends on the Progettista module being enabled.
        ''' </summary>
        Private Function TestDemo() As Boolean
            If Demo() Then

                If IsProva() Then
                    MessaggioDEMO("")
                    Return False
                Else
                    Return Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.Progettista, True)
                End If
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' coeff_Um converts MJ to the display unit: for kWh it is 1/3.6, so 36 MJ shows as 10 kWh.
        ''' Any other unit leaves the previous coefficient.
        ''' </summary>
        Private Sub settaUm()
            Me.testo_Um = Strumenti.Formattazione.UMEnergia
            Select Case Strumenti.Formattazione.UMEnergia
                Case "kWh"
                    coeff_Um = 1 / 3.6
                Case "MJ"
                    coeff_Um = 1
            End Select
        End Sub

        Private Sub StatusStrip1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles StatusStrip1.Paint
            ' Draws a gray line along the top edge of the status strip as a separator.
            e.Graphics.DrawLine(Pens.Gray, 0, 0, StatusStrip1.Width, 0)
        End Sub


        Private Sub frmSolareFotovoltaico_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
            On Error Resume Next
            ' An empty first result cell means no calculation has run, so there is no graph to
            ' redraw at the new size.
            If Tabella(0, 1).Text = "" Then
                'non è ancora stato fatto il calcolo
            Else
                Mostra_Grafico(graficojs, Tabella)
            End If
        End Sub

        Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

            On Error Resume Next

            ' The form stays open when the quick save reports failure.
            If Not Me.IO_SalvaFast(False) Then
                Exit Sub
            End If


            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End Sub

        Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Sub


        Private Sub cmbCollettore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
         Handles cmbCollettore.SelectedIndexChanged
            On Error Resume Next
            ' A Nothing selection, for example while items are being replaced, is ignored so no
            ' collector is loaded.
            If cmbCollettore.SelectedItem Is Nothing Then
                Exit Sub
            Else
                CaricaDati_PannelloSolare()
                pModificato = True
            End If
        End Sub

        Private Sub butSelezionaRiflettanza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelezionaRiflettanza.Click


            On Error Resume Next
            Dim frmRifl As New frmRiflettività
            If frmRifl.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.txtRiflettanza.Text = frmRifl.Riflettività
                pModificato = True
            End If

        End Sub

        Private Sub chkCalcolaAreaMinimaNecessaria_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCalcolaAreaMinimaNecessaria.CheckedChanged


            On Error Resume Next
            ' When minimum-area mode is turned on and the collector does not come from the
            ' archive, row 1 column 1 is set to 1.
            If (chkCalcolaAreaMinimaNecessaria.Checked And Not clServizio.SelezionatoCollettoreSol_DaArchivio(cmbCollettore())) Then
                gridPannelli(1, 1).CellValue = 1
            End If

            If chkCalcolaAreaMinimaNecessaria.Checked Then
                Me.gridPannelli.RowCount = 1
                ' The Tag holds "A" only while the text is set to "1" and is cleared right after,
                ' so code reading the Tag during this change sees the marker.
                Me.cmbNumFile.Tag = "A"
                Me.cmbNumFile.Text = "1"
                Me.cmbNumFile.Tag = ""
                ' Minimum-area mode keeps a single row with both cells fixed at 1, static and
                ' shaded; turning it off makes them editable again.
                gridPannelli(1, 1).CellType = "Static"
                gridPannelli(1, 2).CellType = "Static"
                gridPannelli(1, 1).CellValue = 1
                gridPannelli(1, 2).CellValue = 1
                gridPannelli(1, 1).BackColor = Color.WhiteSmoke
                gridPannelli(1, 2).BackColor = Color.WhiteSmoke
            Else
                gridPannelli(1, 1).CellType = "TextBox"
                gridPannelli(1, 2).CellType = "TextBox"
                gridPannelli(1, 1).BackColor = Color.White
                gridPannelli(1, 2).BackColor = Color.White
            End If
            For i As Integer = 1 To 2
                For j As Integer = 1 To gridPannelli.RowCount
                    ' IIf is evaluated for every cell; grayed text marks the values as not
                    ' user-driven while the mode is on.
                    gridPannelli(j, i).TextColor = IIf(chkCalcolaAreaMinimaNecessaria.Checked, Color.Gray, Color.Black)
                Next
            Next
            If chkCalcolaAreaMinimaNecessaria.Checked Then gridPannelli.Selections.Clear()

            ' The row count and the auxiliary-power button are locked while the area is being
            ' computed.
            cmbNumFile.Enabled = Not chkCalcolaAreaMinimaNecessaria.Checked
            butCalcolaWaux_sol.Enabled = Not chkCalcolaAreaMinimaNecessaria.Checked

            ' Reloads the collector data so the grid and coefficients reflect the new mode.
            CaricaDati_PannelloSolare()
            pModificato = True



        End Sub

        Private Sub cmbACS_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbACS.SelectedIndexChanged
            On Error Resume Next
            ' Selection index 1 makes the annual ACS data read-only and shaded; any other index
            ' makes them editable. The demand is recalculated either way.
            Me.CtrDatiAnnualiACS1.ReadOnly = (cmbACS.SelectedIndex = 1)
            Me.CtrDatiAnnualiACS1.Colore = IIf(cmbACS.SelectedIndex = 1, Color.WhiteSmoke, Color.White)
            Calcola_FabbisognoACS()
            pModificato = True
        End Sub

        Private Sub LinkLabelDatiSpecificatiUtente_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelDatiSpecificatiUtente.LinkClicked
            On Error Resume Next
            ' FrmInserimentoDatiACS already sets the flag; setting it again here has the same
            ' effect.
            FrmInserimentoDatiACS()
            pModificato = True
        End Sub

        Private Sub cmbTipoDiSistema_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoDiSistema.SelectedIndexChanged
            On Error Resume Next
            AbilitaDisabilitaTAB()
        End Sub

        Private Sub cmbACS_Riscaldamento_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbACS_Riscaldamento.SelectedIndexChanged
            On Error Resume Next
            ' Each service resets the system type to index 0, but only heating-only leaves it
            ' changeable. The visibility and enabling logic runs afterwards on the updated combos.
            Select Case clSolare.SERVIZIO_DaStringAEnum(cmbACS_Riscaldamento.Text)
                Case clSolare.E_SERVIZIO.W
                    cmbTipoDiSistema.SelectedIndex = 0
                    cmbTipoDiSistema.Enabled = False
                Case clSolare.E_SERVIZIO.H
                    cmbTipoDiSistema.SelectedIndex = 0
                    cmbTipoDiSistema.Enabled = True
                Case clSolare.E_SERVIZIO.HW
                    cmbTipoDiSistema.SelectedIndex = 0
                    cmbTipoDiSistema.Enabled = False
            End Select
            AbilitaDisabilitaTAB()

        End Sub

        Private Sub LinkLabelParametri_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelParametri.LinkClicked

            On Error Resume Next

            ' The dialog receives whether the collector is user-defined, the minimum-area flag,
            ' and the area from row 1 (column 2 times column 1).
            Dim frmParam As New frmParametriPannello_11320_11300(Not clServizio.SelezionatoCollettoreSol_DaArchivio(cmbCollettore()), Me.chkCalcolaAreaMinimaNecessaria.Checked, Me.gridPannelli(1, 2).CellValue * Me.gridPannelli(1, 1).CellValue)
            frmParam.txtEta0.Text = Format(pPannello_Eta0, "#,##0.00")
            frmParam.txta1.Text = Format(pPannello_a1, "#,##0.0000")
            frmParam.txta2.Text = Format(pPannello_a2, "#,##0.0000")
            frmParam.txtIAM.Text = Format(pPannello_IAM, "#,##0.00")
            frmParam.txtEtaLoop.Text = Format(pPannello_EtaLoop, "#,##0.00")
            frmParam.txtULoop.Text = Format(pPannello_ULoop, "#,##0.000")
            frmParam.txtUst.Text = Format(pPannello_Ust, "#,##0.000")

            If frmParam.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The texts are converted back by implicit conversion. Under On Error Resume Next
                ' a text that fails to convert leaves that field's previous value.
                pPannello_Eta0 = frmParam.txtEta0.Text
                pPannello_a1 = frmParam.txta1.Text
                pPannello_a2 = frmParam.txta2.Text
                pPannello_IAM = frmParam.txtIAM.Text
                pPannello_EtaLoop = frmParam.txtEtaLoop.Text
                pPannello_ULoop = frmParam.txtULoop.Text
                pPannello_Ust = frmParam.txtUst.Text

                'Carico il diagramma
                diagramma()

                pModificato = True
            End If
            frmParam = Nothing

        End Sub

        Private Sub butCalcolaWaux_sol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCalcolaWaux_sol.Click
            On Error Resume Next
            ' Example: 4 in column 1 and 2.000 in column 2 give an area of 8, so the box shows 50
            ' + 8 × 5 = 90.0.
            Dim area As Double = Me.gridPannelli(1, 2).CellValue * Me.gridPannelli(1, 1).CellValue
            Me.txtWaux_sol.Text = Format(50 + (area * 5), "0.0")
            pModificato = True
        End Sub

        Private Sub cmbConfigurazioneImpianto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbConfigurazioneImpianto.SelectedIndexChanged
            On Error Resume Next
            ' Index 0 locks the backup volume, its link and insulation, shows the preheating
            ' image, and restores automatic storage sizing from the instance. Index 1 unlocks
            ' them, shows the backup image, and forces automatic sizing off and locked.
            Select Case Me.cmbConfigurazioneImpianto.SelectedIndex
                Case 0
                    Me.txtVbu.ReadOnly = True
                    Me.LinkLabelBackup.Enabled = False
                    Me.cmbIsolamento.Enabled = False
                    Me.PictureBoxSOLARE.Image = My.Resources.Solare_Preriscaldamento
                    If Not pIstanzaSolare Is Nothing Then
                        Me.chkCalcoloAutomaticoAccumulo.Checked = pIstanzaSolare.Acc_CalcoloAutomatico_Vnom
                    End If
                    Me.chkCalcoloAutomaticoAccumulo.Enabled = True
                Case 1
                    Me.txtVbu.ReadOnly = False
                    Me.LinkLabelBackup.Enabled = True
                    Me.cmbIsolamento.Enabled = True
                    Me.PictureBoxSOLARE.Image = My.Resources.Solare_Backup
                    Me.chkCalcoloAutomaticoAccumulo.Checked = False
                    Me.chkCalcoloAutomaticoAccumulo.Enabled = False
            End Select
            pModificato = True
        End Sub

    End Class
End Namespace
