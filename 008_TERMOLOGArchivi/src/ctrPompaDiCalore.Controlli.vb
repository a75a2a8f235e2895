' Validates, builds, charts and wires up the heat-pump editing control. ControlliCampi checks the
' fields in a fixed order and stops at the first failure: it shows a message, focuses the
' offending control and returns False. It hands the correction-factor grids to ControllaGridCcCd
' and ControllaGridCc14825. CreazioneRapidaTabelle rebuilds the four performance grids from
' temperatures chosen in a dialog, then redraws the charts through Grafico and marks the control
' as modified with FlipModificato. In every grid, row 1 holds the hot-side temperature headers and
' column 0 the row labels. Many handlers skip their work while dataListener is suspended, so
' loading values in code does not count as a user edit.
Imports LOGICAL.ArchivioBase
Imports TERMOLOG.Computi

Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

#Region "Controlli"


    ''' <summary>
    ''' Returns True only when every check that applies passes. Each failing check returns False at
    ''' once, so later checks never run and the user sees one message at a time.
    ''' </summary>
    Private Function ControlliCampi(ByRef Errori As String) As Boolean
        ' With Resume Next, a conversion that throws, such as CDbl on text that is not a number,
        ' does not raise out of the method; execution carries on with the following statement.
        On Error Resume Next
        ' Chooses the efficiency name used in the grid messages: GUE for absorption pumps or when
        ' the endothermic option is checked, COP in every other case.
        Dim TextInErrore As String = ""
        If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Assorbimento Then
            TextInErrore = "GUE"
        Else
            If chkEndotermico.Checked Then
                TextInErrore = "GUE"
            Else
                TextInErrore = "COP"
            End If

        End If
        Dim b_InErrore As Boolean = False

        ' The default result is False, so each early Exit Function reports failure; only the last
        ' statement sets True.
        ControlliCampi = False


        ' Any service that includes domestic hot water rejects air as the fluid and sends focus
        ' back to the type combo.
        If istanzaGeneratore.Serve_W Then
            'Se il servizio è solo riscaldamento o solo acs o entrambi
            If Fluido = clPompaDiCalore.E_FluidoPompa.x_aria Then
                MsgBox("Un generatore per ACS non può usare l'aria come fluido", MsgBoxStyle.Information, "TERMOLOG")
                cmbTipologia.Focus()
                Exit Function
            End If
        End If

        ' A heating service needs a positive COP and a positive nominal power. In simplified mode,
        ' the simplified copies of both values are checked as well. The GUE message resource is
        ' reused with its text changed to COP.
        If istanzaGeneratore.Serve_H Then

            If CDbl(txtCOPRisc.TextBox.Value) <= 0 Then
                MsgBox(My.Resources.Resources.Il_valore_dell_indice_GUE_non_.Replace("GUE", "COP"), MsgBoxStyle.Information, "TERMOLOG")
                txtCOPRisc.Focus()
                Exit Function
            End If
            If CDbl(txtPnominale.TextBox.Value) <= 0 Then
                MsgBox(My.Resources.Resources.Il_valore_della_potenza_nomina, MsgBoxStyle.Information, "TERMOLOG")
                txtPnominale.Focus()
                Exit Function
            End If

            If RadioButtonCalcoloSemplificato.Checked Then
                If CDbl(txtCOPRiscsempl.Value) <= 0 Then
                    MsgBox(My.Resources.Resources.Il_valore_dell_indice_GUE_non_.Replace("GUE", "COP"), MsgBoxStyle.Information, "TERMOLOG")
                    txtCOPRiscsempl.Focus()
                    Exit Function
                End If
                If CDbl(txtPsempl.Value) <= 0 Then
                    MsgBox(My.Resources.Resources.Il_valore_della_potenza_nomina, MsgBoxStyle.Information, "TERMOLOG")
                    txtPsempl.Focus()
                    Exit Function
                End If
            End If
        End If

        ' The condition is true when the service is C, HC or HCW, that is, whenever cooling is
        ' served. Direct-fired absorption pumps then also need a positive cooling GUE, and every
        ' such pump needs a positive cooling machine power.
        If Not (istanzaGeneratore.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C _
            AndAlso istanzaGeneratore.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC) OrElse '1220
            istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW Then 'E0120
            If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
                If CDbl(txtGUERaff.TextBox.Value) <= 0 Then
                    MsgBox(My.Resources.Resources.Il_valore_dell_indice_GUE_non_, MsgBoxStyle.Information, "TERMOLOG")
                    txtGUERaff.Focus()
                    Exit Function
                End If
            End If

            If CDbl(txtPMacchinaFrigo.TextBox.Value) <= 0 Then
                MsgBox(My.Resources.Resources.Il_valore_della_potenza_nomina, MsgBoxStyle.Information, "TERMOLOG")
                txtPMacchinaFrigo.Focus()
                Exit Function
            End If
        End If

        ' The minimum modulation load is checked only when its panel is shown;
        ' VisiblitaCaricoMinimoModulazione, called from Controlli_Visibili, decides that.
        If Me.PanelCaricoMinimoModulazione.Visible = True Then
            If CDbl(txtCaricoMinimoMod.Value) <= 0 Then
                MsgBox(My.Resources.Resources.Il_valore_del_carico_minimo_di, MsgBoxStyle.Information, "TERMOLOG")
                txtCaricoMinimoMod.Focus()
                Exit Function
            End If
        End If


        ' The recoverable percentage matters only for endothermic units, and only when its panel
        ' is visible.
        If Me.PanelSiEndotermico.Visible = True Then
            If chkEndotermico.Checked = True Then
                If CDbl(txtPercentualeRecuperabile.Value) <= 0 Then
                    MsgBox(My.Resources.Resources.Il_valore_della_potenza_termic, MsgBoxStyle.Information, "TERMOLOG")
                    txtPercentualeRecuperabile.Focus()
                    Exit Function
                End If
            End If
        End If

        ' The cut-off minimum must be at least TMin; an equal value is accepted, for example -10
        ' against -10.
        If Me.txtTCutOffmin.Visible Then
            If CDbl(txtTCutOffmin.Value) < CDbl(txtTMin.Value) Then
                MsgBox(My.Resources.Resources.Il_valore_della_T_minima_di_cu, MsgBoxStyle.Information, "TERMOLOG")
                txtTCutOffmin.Focus()
                Exit Function
            End If
        End If

        ' The efficiency and useful-power tables are validated only for units that are not
        ' endothermic, and only when those grids are both enabled and visible.
        If chkEndotermico.Checked = False Then
            'Devo controllare i dati della tabella
            If Me.gridCopGue.Enabled AndAlso Me.gridCopGue.Visible Then
                ' Data rows run from 2 to RowCount, below the header row. Each row is scanned left
                ' to right until a column has an empty header in row 1. Each cell is reset to
                ' white first, so red marks from an earlier run are cleared.
                Dim ultimarigacontenuta As Integer = Me.gridCopGue.RowCount
                Dim valore As Double

                For i As Integer = 2 To ultimarigacontenuta
                    Dim ultimaColonna As Integer = Me.gridCopGue.ColCount
                    For c As Integer = 1 To ultimaColonna
                        If String.IsNullOrEmpty(Me.gridCopGue.Item(1, c).Text) Then Exit For

                        Me.gridCopGue.Item(i, c).BackColor = Color.White

                        ' Text that is not a number counts as 0 and fails the positivity test. The
                        ' accepted range is above 0 up to 10: "3.2" passes, "abc" fails as 0, and
                        ' "12" fails as greater than 10.
                        If IsNumeric(Me.gridCopGue.Item(i, c).Text) Then
                            valore = Me.gridCopGue.Item(i, c).Text
                        Else
                            valore = 0
                        End If
                        If valore <= 0 Then
                            Me.gridCopGue.Item(i, c).BackColor = Color.Red
                            b_InErrore = True
                            MsgBox(My.Resources.Resources.I_valori_dell_efficienza & TextInErrore & My.Resources.Resources._devono_essere_maggiori_di_0_C, MsgBoxStyle.Information, "TERMOLOG")
                            Me.gridCopGue.Focus()
                            Exit For
                        ElseIf valore > 10 Then
                            Me.gridCopGue.Item(i, c).BackColor = Color.Red
                            b_InErrore = True
                            MsgBox(My.Resources.Resources.I_valori_dell_efficienza & TextInErrore & My.Resources.Resources._devono_essere_minori_di_10, MsgBoxStyle.Information, "TERMOLOG")
                            Me.gridCopGue.Focus()
                            Exit For
                        End If

                    Next
                    ' The first bad cell stops the column loop, then this row loop, then the whole
                    ' method, leaving that cell red.
                    If b_InErrore = True Then Exit For

                Next
                If b_InErrore = True Then Exit Function
            End If

            ' The useful-power grid uses the same row and column scan but has only a lower bound;
            ' any positive value passes.
            If Me.gridPutile.Enabled AndAlso Me.gridPutile.Visible Then
                Dim ultimarigacontenuta As Integer = Me.gridPutile.RowCount
                Dim valore As Double
                For i As Integer = 2 To ultimarigacontenuta
                    Dim ultimaColonna As Integer = Me.gridPutile.ColCount
                    For c As Integer = 1 To ultimaColonna
                        If String.IsNullOrEmpty(Me.gridPutile.Item(1, c).Text) Then Exit For

                        Me.gridPutile.Item(i, c).BackColor = Color.White
                        If IsNumeric(Me.gridPutile.Item(i, c).Text) Then
                            valore = Me.gridPutile.Item(i, c).Text
                        Else
                            valore = 0
                        End If
                        If valore <= 0 Then
                            Me.gridPutile.Item(i, c).BackColor = Color.Red
                            b_InErrore = True
                            MsgBox(My.Resources.Resources.I_valori_di_Potenza_Utile_devo, MsgBoxStyle.Information, "TERMOLOG")
                            Me.gridPutile.Focus()
                            Exit For
                        End If
                    Next
                    If b_InErrore = True Then Exit For
                Next
                If b_InErrore = True Then Exit Function
            End If
        End If

        ' Endothermic units skip the correction-factor grids. Absorption pumps check gridCd.
        ' Compression pumps check gridCc and grid14825 when each is visible, and both are checked
        ' before the method exits, so two messages can appear.
        If istanzaGeneratore.boolEndotermico Then
        Else
            If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Assorbimento Then
                If Me.PanelCC_Cd.Visible Then
                    If Not ControllaGridCcCd(Me.gridCd) Then b_InErrore = True
                End If
            Else
                If PanelCC.Visible = True AndAlso Me.gridCc.Visible Then
                    If Not ControllaGridCcCd(Me.gridCc) Then b_InErrore = True
                End If
                If PanelCC.Visible = True AndAlso Me.grid14825.Visible Then
                    If Not ControllaGridCc14825(Me.grid14825) Then b_InErrore = True
                End If
            End If

            If b_InErrore = True Then Exit Function
        End If

        ' EER is read from column 2 of each row. When cooling runs at full load, only row 1 is
        ' checked, because the loop exits once i passes 1. A value that is not a number or is at
        ' most 0 fails.
        If PanelEER.Visible Then
            For i As Integer = 1 To Me.gridEER.RowCount
                If i > 1 AndAlso cmbFunzionamentoPompa_RAFF.Text = clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(clPompaDiCalore.E_RAFF_Funzionamento.A_pieno_carico) Then Exit For
                If Not IsNumeric(Me.gridEER.Item(i, 2).Text) OrElse CDbl(Me.gridEER.Item(i, 2).CellValue) <= 0 Then
                    MsgBox(My.Resources.Resources.I_valori_di_EER_devono_essere_, MsgBoxStyle.Information, "TERMOLOG")
                    Me.gridEER.Focus()
                    Exit Function
                End If
            Next
        End If

        ControlliCampi = True
    End Function

    ''' <summary>
    ''' Checks the single factor row 1 across all columns and takes the factor name from header cell
    ''' (1,0). Values from 0 to 1 inclusive pass: 0 and 1 pass, while -0.1 and 1.2 fail. A disabled
    ''' grid passes without being checked.
    ''' </summary>
    Private Function ControllaGridCcCd(dove As Syncfusion.Windows.Forms.Grid.GridControl) As Boolean
        On Error Resume Next
        If dove.Enabled Then
            Dim nomeFattore As String = dove.Item(1, 0).Text
            Dim ultimoC As Integer = dove.ColCount

            For c As Integer = 1 To ultimoC
                dove.Item(1, c).BackColor = Color.White
                Dim valore As Double = dove.Item(1, c).CellValue
                If valore < 0 Then
                    dove.Item(1, c).BackColor = Color.Red
                    MsgBox(My.Resources.Resources.I_valori_di_correzione_del_fat & nomeFattore & My.Resources.Resources._devono_essere_0_Controlla_la_, MsgBoxStyle.Information, "TERMOLOG") 'E0072
                    dove.Focus()
                    Return False
                ElseIf valore > 1 Then
                    dove.Item(1, c).BackColor = Color.Red
                    MsgBox(My.Resources.Resources.I_valori_di_correzione_del_fat & nomeFattore & " devono essere < 1. Controlla la tabella.", MsgBoxStyle.Information, "TERMOLOG") 'E0072
                    dove.Focus()
                    Return False
                End If
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' Checks each column of the EN 14825-style table, top to bottom over rows 2 to RowCount. Every
    ''' value must be positive, and the row index picks the message: 2 PLR, 3 power, 4 and 5 COP, 6
    ''' CR, 7 fCop.
    ''' </summary>
    Private Function ControllaGridCc14825(dove As Syncfusion.Windows.Forms.Grid.GridControl) As Boolean

        On Error Resume Next
        If dove.Enabled Then
            Dim nomeFattore As String = "fCop"
            Dim ultimoC As Integer = dove.ColCount

            For c As Integer = 1 To ultimoC
                For R As Integer = 2 To dove.RowCount
                    dove.Item(R, c).BackColor = Color.White

                    ' Empty or non-numeric cells stay 0, so they fail the positivity test below
                    ' instead of being skipped.
                    Dim valore As Decimal = 0
                    If Not String.IsNullOrEmpty(dove.Item(R, c).Text) AndAlso IsNumeric(dove.Item(R, c).Text) Then
                        valore = dove.Item(R, c).CellValue
                    End If
                    If valore <= 0 Then
                        dove.Item(R, c).BackColor = Color.Red
                        Select Case R
                            Case 2
                                MsgBox("Il fattore di carico PLR non può essere nullo o negativo.", MsgBoxStyle.Information, "TERMOLOG")
                            Case 3
                                MsgBox(My.Resources.Resources.Il_valore_della_potenza_nomina, MsgBoxStyle.Information, "TERMOLOG")
                            Case 4, 5
                                MsgBox(My.Resources.Resources.Il_valore_dell_indice_GUE_non_.Replace("GUE", "COP"), MsgBoxStyle.Information, "TERMOLOG")
                            Case 6
                                MsgBox("Il fattore di carico CR non può essere nullo o negativo.", MsgBoxStyle.Information, "TERMOLOG")
                            Case 7
                                MsgBox(My.Resources.Resources.I_valori_di_correzione_del_fat & nomeFattore & My.Resources.Resources._devono_essere_0_Controlla_la_, MsgBoxStyle.Information, "TERMOLOG")
                        End Select

                        dove.Focus()
                        Return False
                    End If
                    ' Continue For here resumes the row loop. Rows 2 to 5 have no upper bound. CR
                    ' in row 6 must not exceed 1, so 1.0 passes and 1.2 fails. fCop in row 7 must
                    ' stay below 10, so 9.99 passes and 10 fails.
                    Select Case R
                        Case 2 : Continue For
                        Case 3 : Continue For
                        Case 4, 5 : Continue For
                        Case 6
                            If valore > 1 Then
                                dove.Item(R, c).BackColor = Color.Red
                                MsgBox("Il fattore di carico CR deve essere < 1. Controlla la tabella.", MsgBoxStyle.Information, "TERMOLOG") 'E0072
                                dove.Focus()
                                Return False
                            End If

                        Case 7 ' fCop
                            If valore >= 10 Then
                                dove.Item(R, c).BackColor = Color.Red
                                MsgBox(My.Resources.Resources.I_valori_di_correzione_del_fat & nomeFattore & " devono essere < 10. Controlla la tabella.", MsgBoxStyle.Information, "TERMOLOG") 'E0072
                                dove.Focus()
                                Return False
                            End If
                    End Select
                Next
            Next
        End If

        Return True
    End Function
#End Region

    ''' <summary>
    ''' Runs only when the dialog returns OK. The chosen temperatures are copied and sorted
    ''' ascending, so columns and rows end up ordered whatever order they were entered in.
    ''' </summary>
    Private Sub CreazioneRapidaTabelle()
        On Error Resume Next
        Using frmNew As frmPompaDiCalore_Tabella = New frmPompaDiCalore_Tabella
            If frmNew.ShowDialog = DialogResult.OK Then
                Dim numCaldo As Integer = frmNew.numCaldo
                Dim numFreddo As Integer = frmNew.numFreddo

                ' Both arrays are sized from the counts before any minimum is applied, so they
                ' hold exactly the temperatures entered.
                Dim temCaldo(numCaldo - 1) As Double
                Dim temFredde(numFreddo - 1) As Double
                For i = 0 To numCaldo - 1
                    temCaldo(i) = frmNew.Temp_Calda(i)
                Next
                For i = 0 To numFreddo - 1
                    temFredde(i) = frmNew.Temp_Fredda(i)
                Next

                Array.Sort(temCaldo)
                Array.Sort(temFredde)

                ' All four grids are cleared and then given the same shape, so a given cell refers
                ' to the same temperature pair in every table.
                initGrid(gridCopGue)
                initGrid(gridPutile)
                initGrid(gridPTU)
                initGrid(gridAUX)

                ' At least 4 columns are created. For example, with 2 hot temperatures the grids
                ' get 4 columns, while temCaldo still holds 2 values for the column setup.
                If numCaldo < 4 Then numCaldo = 4

                gridCopGue.ColCount = numCaldo
                ' Rows are the cold count plus one because row 1 is kept for the hot-temperature
                ' headers; 3 cold temperatures give 4 rows.
                gridCopGue.RowCount = numFreddo + 1

                gridPutile.ColCount = numCaldo
                gridPutile.RowCount = numFreddo + 1

                gridPTU.ColCount = numCaldo
                gridPTU.RowCount = numFreddo + 1

                gridAUX.ColCount = numCaldo
                gridAUX.RowCount = numFreddo + 1

                SistemaRigheTabelleEfficienza(gridCopGue, temFredde)
                SistemaRigheTabelleEfficienza(gridPutile, temFredde)
                SistemaRigheTabelleEfficienza(gridPTU, temFredde)
                SistemaRigheTabelleEfficienza(gridAUX, temFredde)

                SistemaColonneTabelleEfficienza(gridCopGue, temCaldo)
                SistemaColonneTabelleEfficienza(gridPutile, temCaldo)
                SistemaColonneTabelleEfficienza(gridPTU, temCaldo)
                SistemaColonneTabelleEfficienza(gridAUX, temCaldo)

                ' Headers are set after the rows and columns are sized. The charts are then
                ' redrawn from the new grids, and the change is flagged as a user edit.
                SistemaHeaderTabelleEfficienza()
                Grafico()
                FlipModificato(True)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Has no effect while the listener is suspended. Setting False also resets the listener, which
    ''' clears the modified state after a save or load.
    ''' </summary>
    Public Sub FlipModificato(Valore As Boolean)
        If dataListener.IsSospeso Then Exit Sub

        pModificato = Valore

        If Valore = False Then
            dataListener.ResetListener()
        End If
    End Sub

    ''' <summary>
    ''' Shows the cooling panel and the two heating panels according to the requested modes, then
    ''' recomputes the visibility that depends on the service.
    ''' </summary>
    Public Sub CambiaModo(riscaldamento As Boolean, raffrescamento As Boolean)
        Me.ExpandablePanelRAFF.Visible = raffrescamento
        Me.ExpandablePanelRISC_Potenze.Visible = riscaldamento
        Me.ExpandablePanelRISC_Nominale.Visible = riscaldamento
        Controlli_Visibili()

    End Sub

#Region "GRAFICI"


    ''' <summary>
    ''' Draws the COP/GUE chart, then the power chart for the selected tab. The tab index plus one
    ''' is cast to E_TIPO_GRAFICO, so the tab order must line up with those enum values.
    ''' </summary>
    Private Sub Grafico()
        On Error Resume Next
        Grafico(E_TIPO_GRAFICO.CopGue)
        Grafico(TabControlPotenze.SelectedIndex + 1)

    End Sub

    ''' <summary>
    ''' The three power grids share CtrChartPU, and graficoMostrato records which one it shows. The
    ''' COP/GUE chart has its own control and leaves graficoMostrato unchanged.
    ''' </summary>
    Private Sub Grafico(tipo As E_TIPO_GRAFICO)
        On Error Resume Next
        Select Case tipo
            Case ctrPompaDiCalore.E_TIPO_GRAFICO.CopGue
                Grafico(CtrChartCOPGUE, gridCopGue, TabPageCOPGUE.Text)
            Case ctrPompaDiCalore.E_TIPO_GRAFICO.PUtile 'Potenza termica utile per riscaldamento
                graficoMostrato = tipo
                Grafico(CtrChartPU, gridPutile, TabPagePotTermicaUtile.Text)
            Case ctrPompaDiCalore.E_TIPO_GRAFICO.PTermicaUtile 'Potenza termica utile per ACS
                graficoMostrato = tipo
                Grafico(CtrChartPU, gridPTU, TabPagePotTermicaUtileACS.Text)
            Case ctrPompaDiCalore.E_TIPO_GRAFICO.AUX 'Potenza elettrica assorbita dagli ausiliari
                graficoMostrato = tipo
                Grafico(CtrChartPU, gridAUX, TabPagePotAusiliari.Text)

        End Select

    End Sub

    ''' <summary>
    ''' Builds one series per hot-temperature column, keyed by its row-1 header with commas turned
    ''' into dots, so "7,5" becomes "7.5". The x labels come from column 0 of each data row.
    ''' </summary>
    Private Sub Grafico(ByRef chart As TERMOLOG.Strumenti.Chart.ctrChartJS, griglia As Syncfusion.Windows.Forms.Grid.GridControl, titolo As String)
        On Error Resume Next
        chart.SvuotaGrafico()
        Dim etichette As New List(Of String)
        Dim valori As New Dictionary(Of String, List(Of Double))

        ' Series keys are created in header order, and the scan stops at the first empty header,
        ' as in the value loop below.
        For c As Integer = 1 To griglia.ColCount
            If String.IsNullOrEmpty(griglia.Item(1, c).Text) Then Exit For
            Dim t As String

            t = griglia.Item(1, c).Text.Replace(",", ".")

            valori.Add(t, New List(Of Double))

        Next

        For r As Integer = 2 To griglia.RowCount
            etichette.Add(griglia.Item(r, 0).Text)

            For c As Integer = 1 To griglia.ColCount
                If String.IsNullOrEmpty(griglia.Item(1, c).Text) Then Exit For
                Dim t As String

                t = griglia.Item(1, c).Text.Replace(",", ".")

                ' Cells that are not numbers are plotted as 0, so every series has one point per
                ' data row and stays aligned with etichette.
                If IsNumeric(griglia.Item(r, c).Text) Then
                    valori(t).Add(griglia.Item(r, c).CellValue)
                Else
                    valori(t).Add(0)
                End If

            Next

        Next

        chart.SetGrafico_PompeDiCalore(titolo, etichette.ToArray, valori, True)

        chart.CaricaGrafico(False, "", 0)
        etichette.Clear()
        etichette = Nothing
        valori.Clear()
        valori = Nothing


    End Sub

    ''' <summary>
    ''' Exits when no generator is bound. PanelEndotermico is shown for vapour-compression pumps
    ''' unless the service is cooling only (C). The cut-off panel and the hot-sink combo are hidden
    ''' only for cooling-only service.
    ''' </summary>
    Private Sub Controlli_Visibili()
        On Error Resume Next
        If istanzaGeneratore Is Nothing Then Exit Sub
        Serve_solo_W = istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
        PanelFunzionamento.Visible = istanzaGeneratore.Serve_H

        PanelEndotermico.Visible = istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE _
        AndAlso (Not (istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C _
            AndAlso istanzaGeneratore.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC) OrElse
            istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW) 'E0089 aggiunto HCW
        PanelTOL_CutOff.Visible = istanzaGeneratore.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C


        cmbTipoPozzoCaldo.Visible = istanzaGeneratore.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

        VisiblitaCaricoMinimoModulazione()

    End Sub

    ''' <summary>
    ''' Pastes a table starting at the current cell and moving right and down. Anything past the
    ''' last row or column is dropped. Cells that are not numbers leave the existing grid text in
    ''' place, and numbers are written with N3 formatting. For example, a 2×3 table pasted at cell
    ''' (3,2) fills rows 3 to 4 and columns 2 to 4.
    ''' </summary>
    Private Sub IncollaDataTable(ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl, table As DataTable)
        On Error Resume Next
        Dim iRiga As Integer = griglia.CurrentCell.RowIndex
        Dim iCol As Integer = griglia.CurrentCell.ColIndex

        Dim c As Integer = iCol
        For Each riga As DataRow In table.Rows
            If iRiga > griglia.RowCount Then Exit For
            c = iCol

            For myC As Integer = 0 To table.Columns.Count - 1
                If c > griglia.ColCount Then Exit For
                If IsNumeric(riga(myC)) Then
                    griglia.Item(iRiga, c).Text = CDbl(riga(myC)).ToString("N3")
                End If
                c += 1
            Next
            iRiga += 1
        Next

    End Sub

#End Region

    '//////////////////////////////////////////////////////////////////////////
    '////////// EVENTI

    '//////////////////////////////////////////////////////////////////////////
    Private Sub sistemaAltezzaPanelTabelle()
        On Error Resume Next
        ' Adds up the heights of rows 0 to RowCount-1 of gridCopGue, plus a scrollbar height and a
        ' 55-pixel margin, so the tab control fits the table without a vertical scrollbar.
        Dim altezzaTemporaneo As Integer = 0

        For i As Integer = 0 To gridCopGue.RowCount - 1
            altezzaTemporaneo += gridCopGue.RowHeights(i)
        Next

        TabControlEfficienza.Height = altezzaTemporaneo + SystemInformation.HorizontalScrollBarHeight + 55
    End Sub

    '//////////////////////////////////////////////////////////////////////////
    Private Sub ctrPompaDiCalore_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' The grids are refreshed before the height is recomputed, so the row heights read
        ' afterwards reflect the new size.
        On Error Resume Next

        gridPTU.Refresh()
        gridPutile.Refresh()
        gridAUX.Refresh()
        gridCopGue.Refresh()

        sistemaAltezzaPanelTabelle()

    End Sub

#Region "ROWS e COLS"
    '//////////////////////////////////////////////////////////////////////////
    Private Sub btnPu_NuovaFredda_Click(sender As System.Object, e As System.EventArgs) Handles btnPU_NuovaFredda.Click
        ' A new cold row is always added through gridCopGue, while deletions act on
        ' lastActiveGrid, the grid last chosen by the user.
        NuovaFredda(gridCopGue)
    End Sub

    '//////////////////////////////////////////////////////////////////////////
    Private Sub btnPu_ELiminaFredda_Click(sender As System.Object, e As System.EventArgs) Handles btnPU_EliminaFredda.Click
        On Error Resume Next
        ' lastActiveGrid is cleared after every delete attempt, so each deletion needs a fresh
        ' selection in a grid.
        If lastActiveGrid Is Nothing Then
            MsgBox(My.Resources.Resources.Seleziona_una_riga_da_eliminar, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        Else
            EliminaFredda(lastActiveGrid)
        End If

        lastActiveGrid = Nothing
    End Sub

    '//////////////////////////////////////////////////////////////////////////
    Private Sub btnPu_NuovaCalda_Click(sender As System.Object, e As System.EventArgs) Handles btnPU_NuovaCalda.Click
        ' A new hot column is always added through gridCopGue, matching how new cold rows are
        ' added.
        NuovaCalda(gridCopGue)
    End Sub

    '//////////////////////////////////////////////////////////////////////////
    Private Sub btnPu_ELiminaCalda_Click(sender As System.Object, e As System.EventArgs) Handles btnPU_EliminaCalda.Click
        On Error Resume Next
        If lastActiveGrid Is Nothing Then
            MsgBox(My.Resources.Resources.Seleziona_una_colonna_da_elimi, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        Else
            EliminaCalda(lastActiveGrid)
        End If

        lastActiveGrid = Nothing

    End Sub
#End Region

    '//////////////////////////////////////////////////////////////////////////
    Private Sub RadioButtonCalcolo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonCalcoloSemplificato.CheckedChanged, RadioButtonCalcoloAnalitico.CheckedChanged
        ' Both radio buttons share this handler. The selected mode's panel is shown and its button
        ' gets a 1-pixel border; the Select Case sets the same borders as the If blocks above it.
        On Error Resume Next

        PanelPotenzaSemplificato.Visible = RadioButtonCalcoloSemplificato.Checked
        PanelEfficienzaPotenze.Visible = RadioButtonCalcoloAnalitico.Checked

        If RadioButtonCalcoloSemplificato.Checked Then
            RadioButtonCalcoloSemplificato.FlatAppearance.BorderSize = 1
        Else
            RadioButtonCalcoloSemplificato.FlatAppearance.BorderSize = 0
        End If
        If RadioButtonCalcoloAnalitico.Checked Then
            RadioButtonCalcoloAnalitico.FlatAppearance.BorderSize = 1
        Else
            RadioButtonCalcoloAnalitico.FlatAppearance.BorderSize = 0
        End If
        Select Case True
            Case RadioButtonCalcoloSemplificato.Checked
                RadioButtonCalcoloSemplificato.FlatAppearance.BorderSize = 1
                RadioButtonCalcoloAnalitico.FlatAppearance.BorderSize = 0
            Case RadioButtonCalcoloAnalitico.Checked
                RadioButtonCalcoloSemplificato.FlatAppearance.BorderSize = 0
                RadioButtonCalcoloAnalitico.FlatAppearance.BorderSize = 1
        End Select

        ' Panel visibility and borders are updated even during loading, but values are copied only
        ' when the listener is active.
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then
            Exit Sub
        End If

        If RadioButtonCalcoloSemplificato.Checked Then
            ' Switching to simplified mode copies the nominal power and COP into the simplified
            ' fields, so they start from the analytic values.
            txtPsempl.Value = txtPnominale.TextBox.Value
            txtCOPRiscsempl.Value = txtCOPRisc.TextBox.Value
        End If


    End Sub

    ''' <summary>
    ''' While simplified mode is active and locked, edits to the nominal COP or power are pushed
    ''' into the simplified values straight away.
    ''' </summary>
    Private Sub txtCOPRisc_Changed(sender As Object, e As EventArgs) Handles txtCOPRisc.Changed, txtPnominale.Changed
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then
            Exit Sub
        End If

        If RadioButtonCalcoloSemplificato.Checked AndAlso chkSemplificatoLock.Locked Then
            Sistema_CalcoloSemplificato(True)
        End If
    End Sub

    Private Sub chkSemplificatoLock_LockChanged(sender As Object, lock As Boolean) Handles chkSemplificatoLock.LockChanged
        On Error Resume Next
        If dataListener Is Nothing Then Exit Sub
        ' Toggling the lock re-syncs the simplified values with the lock's new state.
        Sistema_CalcoloSemplificato(chkSemplificatoLock.Locked)
    End Sub

    Private Sub gridCopGue_CurrentCellMoving(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellMovingEventArgs) Handles gridPutile.CurrentCellMoving, gridCopGue.CurrentCellMoving, gridPTU.CurrentCellMoving, gridAUX.CurrentCellMoving
        ' Blocks moving the current cell into row 1, so the hot-temperature headers that key the
        ' charts and bound the scans cannot be edited in place.
        If e.RowIndex = 1 Then e.Cancel = True
    End Sub
End Class
