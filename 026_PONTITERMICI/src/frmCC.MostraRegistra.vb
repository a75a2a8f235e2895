' Moves data between the shared bridge object Globale.ilPonte and the controls of this form.
' Mostra fills the controls and a monthly climate grid from the object, runs CalcolaCC, then
' copies the U and length of each numeric measurement segment into the primary, secondary or
' tertiary boxes. Registra does the reverse: it writes temperatures into each boundary condition,
' stores the settings and the twelve grid rows, removes every numeric segment and, only when
' customization is checked, rebuilds them from the boxes. Mostra_Comune gets the municipality
' named in txtComune through getComune and fills the external temperature, ground temperature and
' grid from its monthly data. All four routines use On Error Resume Next, so a failing statement
' is skipped and the following ones still run.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports System.Math

Partial Public Class frmCC
    Inherits RensaTra.LogicalForm

    Private Sub Mostra()

        ' A property that throws here only leaves its control unchanged; the rest of the load
        ' still runs and Modificato is still cleared at the end.
        On Error Resume Next

        ' Stored integers are used directly as combo indexes, so the order of the combo items must
        ' match the stored values.
        cmbAmbienteEsterno.SelectedIndex = Globale.ilPonte.AmbienteEsterno
        chkTZNRLock.Checked = Globale.ilPonte.TemperaturaZnrLocked
        chkPersonalizza.Checked = Globale.ilPonte.PersonalizzaCalcoloPSI

        txtComune.Text = Globale.ilPonte.Città.Nome
        txtTEst.Value = Globale.ilPonte.TemperaturaEsterna
        txtTInt.Value = Globale.ilPonte.TemperaturaInterna
        txtTTerra.Value = Globale.ilPonte.TemperaturaTerreno
        txtTZnr.Value = Globale.ilPonte.TemperaturaZnr

        cmbTipoCalcolo.SelectedIndex = Globale.ilPonte.VerificaSuperficiale.TipoDiCalcolo
        cmbTipoInterpolazione.SelectedIndex = Globale.ilPonte.VerificaSuperficiale.ClasseUmidità
        chkMuffa.Checked = Globale.ilPonte.VerificaSuperficiale.ApplicaRsiDiversa
        ' Registra reads these two boxes back with CDbl, so their text must parse as a number in
        ' the current culture.
        txtG.Text = Globale.ilPonte.VerificaSuperficiale.G
        txtV.Text = Globale.ilPonte.VerificaSuperficiale.V

        txtAreaMin.Text = Globale.ilPonte.AreaMaxMesh
        txtnumMaxTri.Text = Globale.ilPonte.nTriangoliMax

        cmbPeso.SelectedIndex = Globale.ilPonte.DirezionePeso

        ' GRIGLIA INSERIMENTO MESI
        With f1bookCondCont

            ' Redraw is suspended until EndUpdate while the grid is cleared and rebuilt from
            ' scratch on every call.
            .BeginUpdate()

            initGriglia(f1bookCondCont, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
            PulisciGriglia(f1bookCondCont)
            GrigliaDefaultAlignRight(f1bookCondCont)
            .DefaultRowHeight = 20
            .VScrollBehavior = 0
            .HScrollBehavior = 0

            Dim MultiplicadorDeSizeDeAnchura As Single

            .ColStyles(0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            f1bookCondCont(0, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

            .ColWidths.SetSize(0, 50)

            ' The usable width, less 2 pixels, is split among six data columns; for example a
            ' width of 602 gives 100 pixels each. The loop below uses the column count the grid
            ' has at this point, before it is set to 6.
            MultiplicadorDeSizeDeAnchura = (.GridBounds.Width - 2) / 6
            Dim ind As Integer

            For ind = 1 To .ColCount

                .ColWidths.SetSize(ind, CInt(MultiplicadorDeSizeDeAnchura))

            Next ind

            ' Resets the header column to 48 after the loop, replacing the 50 set earlier.
            .ColWidths.SetSize(0, 48)

            ' Row 1 is the caption row and rows 2 to 13 hold January to December; column 1 holds
            ' the month name and columns 2 to 6 hold Ti, internal humidity, Te, external humidity
            ' and n.
            .RowCount = 13
            .ColCount = 6

            f1bookCondCont.Item(1, 1).Text = My.Resources.Mese
            f1bookCondCont.Item(1, 2).Text = "Ti"
            f1bookCondCont.Item(1, 3).Text = "φ int"
            f1bookCondCont.Item(1, 4).Text = "Te"
            f1bookCondCont.Item(1, 5).Text = "φ ext"
            f1bookCondCont.Item(1, 6).Text = "n"

            ' The caption row is static so its labels cannot be edited.
            .RowStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

            .ListBoxSelectionMode = SelectionMode.None
            .AllowSelection = Syncfusion.Windows.Forms.Grid.GridSelectionFlags.Cell

            Dim ir, ic As Integer

            For ic = 1 To 6
                ' The month caption is left aligned and the value captions are centered.
                f1bookCondCont(1, ic).HorizontalAlignment = IIf(ic = 1, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left, Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center)

                f1bookCondCont(1, ic).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

            Next ic


            ' Month ir sits in grid row ir + 1 and in DatiClimatici element ir - 1; March, for
            ' example, is row 4 and element 2. Registra reads the rows back with the same mapping.
            For ir = 1 To 12

                f1bookCondCont.Item(ir + 1, 1).Text = MonthName(ir, True) & ""
                f1bookCondCont.Item(ir + 1, 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
                f1bookCondCont.Item(ir + 1, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

                ' Values are stored as formatted strings, two decimals for temperatures and n and
                ' one for humidity, so Registra depends on these strings converting back to
                ' numbers.
                f1bookCondCont.Item(ir + 1, 2).CellValue = Format(Globale.ilPonte.VerificaSuperficiale.DatiClimatici(ir - 1).Ti, "N2")
                f1bookCondCont.Item(ir + 1, 3).CellValue = Format(Globale.ilPonte.VerificaSuperficiale.DatiClimatici(ir - 1).Fii, "N1")
                f1bookCondCont.Item(ir + 1, 4).CellValue = Format(Globale.ilPonte.VerificaSuperficiale.DatiClimatici(ir - 1).Te, "N2")
                f1bookCondCont.Item(ir + 1, 5).CellValue = Format(Globale.ilPonte.VerificaSuperficiale.DatiClimatici(ir - 1).Fie, "N1")
                f1bookCondCont.Item(ir + 1, 6).CellValue = Format(Globale.ilPonte.VerificaSuperficiale.DatiClimatici(ir - 1).n, "N2")

                f1bookCondCont.Item(ir + 1, 1).CellTipText = String.Format(My.Resources.Mese_di_0, MonthName(ir, False))
                f1bookCondCont.Item(ir + 1, 2).CellTipText = My.Resources.Temperatura_interna_del_locale
                f1bookCondCont.Item(ir + 1, 3).CellTipText = My.Resources.Umidità_relativa_interna_del_l
                f1bookCondCont.Item(ir + 1, 4).CellTipText = My.Resources.Temperatura_esterna_media_mens
                f1bookCondCont.Item(ir + 1, 5).CellTipText = My.Resources.Umidità_relativa_esterna
                f1bookCondCont.Item(ir + 1, 6).CellTipText = My.Resources.Ricambio_d_aria_del_locale_1_h
            Next ir

            .EndUpdate()
        End With

        ' Runs only after the controls and the grid hold the stored values.
        CalcolaCC()

        ' Only numeric segments fill the boxes. Window segments go to the external-length boxes
        ' and all other types go to the internal ones. Terziario is tested before Secondario, so a
        ' segment with both flags lands in the tertiary boxes. Each level has one U box shared by
        ' its two segments, so the last segment of that level in the list sets it.
        For I As Integer = 0 To Globale.ilPonte.SegmentiDiMisura.Count - 1
            If Globale.ilPonte.SegmentiDiMisura(I).Numerico Then
                If Globale.ilPonte.SegmentiDiMisura(I).Tipo = E_TIPO_SEGMENTO_MISURA.Finestra Then
                    If Globale.ilPonte.SegmentiDiMisura(I).Terziario Then
                        Me.txtU3.Value = Globale.ilPonte.SegmentiDiMisura(I).U
                        Me.txtLEsterna3.Value = Globale.ilPonte.SegmentiDiMisura(I).L
                    Else
                        If Globale.ilPonte.SegmentiDiMisura(I).Secondario Then
                            Me.txtUSecondaria.Value = Globale.ilPonte.SegmentiDiMisura(I).U
                            Me.txtLEsternaSecondaria.Value = Globale.ilPonte.SegmentiDiMisura(I).L
                        Else
                            Me.txtUPrimaria.Value = Globale.ilPonte.SegmentiDiMisura(I).U
                            Me.txtLEsternaPrimaria.Value = Globale.ilPonte.SegmentiDiMisura(I).L
                        End If
                    End If
                Else
                    If Globale.ilPonte.SegmentiDiMisura(I).Terziario Then
                        Me.txtU3.Value = Globale.ilPonte.SegmentiDiMisura(I).U
                        Me.txtLinterna3.Value = Globale.ilPonte.SegmentiDiMisura(I).L
                    Else
                        If Globale.ilPonte.SegmentiDiMisura(I).Secondario Then
                            Me.txtUSecondaria.Value = Globale.ilPonte.SegmentiDiMisura(I).U
                            Me.txtLInternaSecondaria.Value = Globale.ilPonte.SegmentiDiMisura(I).L
                        Else
                            Me.txtUPrimaria.Value = Globale.ilPonte.SegmentiDiMisura(I).U
                            Me.txtLInternaPrimaria.Value = Globale.ilPonte.SegmentiDiMisura(I).L
                        End If
                    End If
                End If
            End If
        Next

        ' Clearing the flag last marks the freshly loaded values as unchanged, whatever the
        ' assignments above set it to.
        Modificato = False

    End Sub

    Private Sub Registra()

        On Error Resume Next

        ' Each boundary condition takes the temperature that matches its position; conditions with
        ' any other position keep their temperature.
        For i As Integer = 0 To Globale.ilPonte.CondizioniAlContorno.Count - 1
            Select Case Globale.ilPonte.CondizioniAlContorno(i).Posizione
                Case E_POSIZIONE.Esterno
                    Globale.ilPonte.CondizioniAlContorno(i).Temperatura = Me.txtTEst.Value
                Case E_POSIZIONE.Interno
                    Globale.ilPonte.CondizioniAlContorno(i).Temperatura = Me.txtTInt.Value
                Case E_POSIZIONE.Terreno
                    Globale.ilPonte.CondizioniAlContorno(i).Temperatura = Me.txtTTerra.Value
                Case E_POSIZIONE.ZNR
                    Globale.ilPonte.CondizioniAlContorno(i).Temperatura = Me.txtTZnr.Value
            End Select
        Next

        Globale.ilPonte.DirezionePeso = cmbPeso.SelectedIndex
        Globale.ilPonte.AmbienteEsterno = cmbAmbienteEsterno.SelectedIndex
        Globale.ilPonte.TemperaturaZnrLocked = chkTZNRLock.Checked
        Globale.ilPonte.PersonalizzaCalcoloPSI = chkPersonalizza.Checked

        Globale.ilPonte.Città.Nome = txtComune.Text
        Globale.ilPonte.TemperaturaEsterna = Me.txtTEst.Value
        Globale.ilPonte.TemperaturaInterna = Me.txtTInt.Value
        Globale.ilPonte.TemperaturaTerreno = Me.txtTTerra.Value
        Globale.ilPonte.TemperaturaZnr = Me.txtTZnr.Value

        'Condensa superficiale
        Globale.ilPonte.VerificaSuperficiale.TipoDiCalcolo = cmbTipoCalcolo.SelectedIndex
        Globale.ilPonte.VerificaSuperficiale.ClasseUmidità = cmbTipoInterpolazione.SelectedIndex
        Globale.ilPonte.VerificaSuperficiale.ApplicaRsiDiversa = chkMuffa.Checked
        ' If the text does not convert, the error is skipped and the previous value stays.
        Globale.ilPonte.VerificaSuperficiale.G = CDbl(txtG.Text)
        Globale.ilPonte.VerificaSuperficiale.V = CDbl(txtV.Text)

        ' Uses the same row and index mapping as Mostra; the cell values are converted implicitly
        ' to the numeric fields.
        For ir As Integer = 1 To 12
            Globale.ilPonte.VerificaSuperficiale.DatiClimatici(ir - 1).Ti = f1bookCondCont.Item(ir + 1, 2).CellValue
            Globale.ilPonte.VerificaSuperficiale.DatiClimatici(ir - 1).Fii = f1bookCondCont.Item(ir + 1, 3).CellValue
            Globale.ilPonte.VerificaSuperficiale.DatiClimatici(ir - 1).Te = f1bookCondCont.Item(ir + 1, 4).CellValue
            Globale.ilPonte.VerificaSuperficiale.DatiClimatici(ir - 1).Fie = f1bookCondCont.Item(ir + 1, 5).CellValue
            Globale.ilPonte.VerificaSuperficiale.DatiClimatici(ir - 1).n = f1bookCondCont.Item(ir + 1, 6).CellValue
        Next ir


        ' Aggiorna anche il campo delle temperature interna ed esterna del ponte
        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.AggiornaTemperatureCC(Globale.ilPonte, Me.txtTEst.Value, Me.txtTInt.Value, Me.txtTTerra.Value)

        ' The numeric segments are collected first and removed afterwards, so the indexed loop
        ' never runs over a list that is shrinking. Segments that are not numeric stay in place.
        Dim PSM_LineaDiCalcolo As List(Of PonteTermicoFEM_SegmentoDiMisura) = New List(Of PonteTermicoFEM_SegmentoDiMisura)
        For i As Integer = 0 To Globale.ilPonte.SegmentiDiMisura.Count - 1
            If Globale.ilPonte.SegmentiDiMisura(i).Numerico Then PSM_LineaDiCalcolo.Add(Globale.ilPonte.SegmentiDiMisura(i))
        Next
        For i As Integer = 0 To PSM_LineaDiCalcolo.Count - 1
            Globale.ilPonte.SegmentiDiMisura.Remove(PSM_LineaDiCalcolo(i))
        Next

        ' Setto il valore delle aree max da mesh
        Globale.ilPonte.AreaMaxMesh = CDbl(txtAreaMin.Text)
        ' As with G and V, text that does not convert keeps the stored value.
        Globale.ilPonte.nTriangoliMax = CDbl(txtnumMaxTri.Text)

        ' When customization is off, the numeric segments removed above are not re-created, so
        ' they are gone after saving.
        If chkPersonalizza.Checked Then
            Dim PSM_LineDiCalcolo As PonteTermicoFEM_SegmentoDiMisura
            ' A segment is created only when both its U and its length are above zero. For
            ' example, with primary U 0.3, internal length 1.2 and external length 0, only one
            ' wall segment is added. Internal lengths become wall segments and external ones
            ' window segments, which matches the way Mostra reads them back.
            If txtUPrimaria.Value > 0 And txtLInternaPrimaria.Value > 0 Then
                PSM_LineDiCalcolo = New PonteTermicoFEM_SegmentoDiMisura()
                ' The name is requested before the new segment is added to the list.
                PSM_LineDiCalcolo.Nome = Globale.ilPonte.getNomeLineaDiCalcolo("")
                PSM_LineDiCalcolo.Numerico = True
                PSM_LineDiCalcolo.U = txtUPrimaria.Value
                PSM_LineDiCalcolo.L = txtLInternaPrimaria.Value
                PSM_LineDiCalcolo.Tipo = E_TIPO_SEGMENTO_MISURA.Muro
                Globale.ilPonte.SegmentiDiMisura.Add(PSM_LineDiCalcolo)
            End If
            If txtUPrimaria.Value > 0 And txtLEsternaPrimaria.Value > 0 Then
                PSM_LineDiCalcolo = New PonteTermicoFEM_SegmentoDiMisura()
                PSM_LineDiCalcolo.Nome = Globale.ilPonte.getNomeLineaDiCalcolo("")
                PSM_LineDiCalcolo.Numerico = True
                PSM_LineDiCalcolo.U = txtUPrimaria.Value
                PSM_LineDiCalcolo.L = txtLEsternaPrimaria.Value
                PSM_LineDiCalcolo.Tipo = E_TIPO_SEGMENTO_MISURA.Finestra
                Globale.ilPonte.SegmentiDiMisura.Add(PSM_LineDiCalcolo)
            End If

            ' The secondary pair is added window first, then wall; Secondario is set so that
            ' Mostra returns these values to the secondary boxes.
            If txtUSecondaria.Value > 0 And txtLEsternaSecondaria.Value > 0 Then
                PSM_LineDiCalcolo = New PonteTermicoFEM_SegmentoDiMisura()
                PSM_LineDiCalcolo.Nome = Globale.ilPonte.getNomeLineaDiCalcolo("")
                PSM_LineDiCalcolo.Numerico = True
                PSM_LineDiCalcolo.U = txtUSecondaria.Value
                PSM_LineDiCalcolo.L = txtLEsternaSecondaria.Value
                PSM_LineDiCalcolo.Tipo = E_TIPO_SEGMENTO_MISURA.Finestra
                PSM_LineDiCalcolo.Secondario = True
                Globale.ilPonte.SegmentiDiMisura.Add(PSM_LineDiCalcolo)
            End If
            If txtUSecondaria.Value > 0 And txtLInternaSecondaria.Value > 0 Then
                PSM_LineDiCalcolo = New PonteTermicoFEM_SegmentoDiMisura()
                PSM_LineDiCalcolo.Nome = Globale.ilPonte.getNomeLineaDiCalcolo("")
                PSM_LineDiCalcolo.Numerico = True
                PSM_LineDiCalcolo.U = txtUSecondaria.Value
                PSM_LineDiCalcolo.L = txtLInternaSecondaria.Value
                PSM_LineDiCalcolo.Tipo = E_TIPO_SEGMENTO_MISURA.Muro
                PSM_LineDiCalcolo.Secondario = True
                Globale.ilPonte.SegmentiDiMisura.Add(PSM_LineDiCalcolo)
            End If

            ' Terziario is set so that Mostra returns these values to the tertiary boxes, which it
            ' checks before the secondary flag.
            If txtU3.Value > 0 And txtLEsterna3.Value > 0 Then
                PSM_LineDiCalcolo = New PonteTermicoFEM_SegmentoDiMisura()
                PSM_LineDiCalcolo.Nome = Globale.ilPonte.getNomeLineaDiCalcolo("")
                PSM_LineDiCalcolo.Numerico = True
                PSM_LineDiCalcolo.U = txtU3.Value
                PSM_LineDiCalcolo.L = txtLEsterna3.Value
                PSM_LineDiCalcolo.Tipo = E_TIPO_SEGMENTO_MISURA.Finestra
                PSM_LineDiCalcolo.Terziario = True
                Globale.ilPonte.SegmentiDiMisura.Add(PSM_LineDiCalcolo)
            End If
            If txtU3.Value > 0 And txtLinterna3.Value > 0 Then
                PSM_LineDiCalcolo = New PonteTermicoFEM_SegmentoDiMisura()
                PSM_LineDiCalcolo.Nome = Globale.ilPonte.getNomeLineaDiCalcolo("")
                PSM_LineDiCalcolo.Numerico = True
                PSM_LineDiCalcolo.U = txtU3.Value
                PSM_LineDiCalcolo.L = txtLinterna3.Value
                PSM_LineDiCalcolo.Tipo = E_TIPO_SEGMENTO_MISURA.Muro
                PSM_LineDiCalcolo.Terziario = True
                Globale.ilPonte.SegmentiDiMisura.Add(PSM_LineDiCalcolo)
            End If
        End If

        ' Marks the form as saved.
        Modificato = False

    End Sub

    Private Sub Mostra_Comune()

        On Error Resume Next

        ' Because errors are skipped, the arrow cursor at the end is restored even when a lookup
        ' step fails.
        Me.Cursor = Cursors.WaitCursor

        Dim ilComune As Elementi.Comune = getComune()

        ' An ID above zero is taken to mean the municipality was found; otherwise no control is
        ' changed.
        If ilComune.ID > 0 Then
            Dim TmediaCC1, TmediaCC2 As Double
            ' Starting from Double.MaxValue means the first Min takes January's value, so the
            ' result is the coldest monthly mean; for example, if the lowest month is -1.2,
            ' txtTEst becomes -1.2.
            TmediaCC1 = Double.MaxValue
            For ic As Integer = 0 To 11
                TmediaCC1 = Min(TmediaCC1, ilComune.Temperatura_MediaMensile_2013(ic))
            Next ic
            txtTEst.Value = TmediaCC1

            For ir As Integer = 1 To 12
                f1bookCondCont.Item(ir + 1, 4).CellValue = Format(ilComune.Temperatura_MediaMensile_2013(ir - 1), "N2")
                ' Every month starts with an internal temperature of 20.
                f1bookCondCont.Item(ir + 1, 2).CellValue = Format(20, "N2")

                'Le temp interne potranno risentire del rispetto o meno delle norme..
                If ilComune.Temperatura_MediaMensile_2013(ir - 1) < 18 Then
                    ' The test is true only for months between the end and the start of a heating
                    ' season that spans the new year. With start 10 and end 4, a cold month such
                    ' as 5 (5 < 10 and 5 > 4) gets 18, while month 1 keeps 20.
                    If ir < ilComune.MeseINIZIALE_RISC And ir > ilComune.MeseFINALE_RISC Then
                        f1bookCondCont.Item(ir + 1, 2).CellValue = Format(18.0, "N2")
                    End If
                Else
                    ' Months with a mean of 18 or more use the external mean as the internal
                    ' temperature, copying the formatted string already in column 4.
                    f1bookCondCont.Item(ir + 1, 2).CellValue = f1bookCondCont.Item(ir + 1, 4).CellValue
                End If
                ' Internal humidity defaults to 65 and the air change rate n to 0.5 for every
                ' month.
                f1bookCondCont.Item(ir + 1, 3).CellValue = Format(65, "N1")

                f1bookCondCont.Item(ir + 1, 5).CellValue = Format(ilComune.Fie_2013(ir - 1), "N1")
                f1bookCondCont.Item(ir + 1, 6).CellValue = Format(0.5, "N2")

                ' TmediaCC2 starts at zero, so after division by 12 it is the annual mean of the
                ' monthly temperatures.
                TmediaCC2 += ilComune.Temperatura_MediaMensile_2013(ir - 1)
            Next ir
            TmediaCC2 = TmediaCC2 / 12
            ' Ground temperature is the average of the coldest month and the annual mean; for
            ' example, a coldest month of 2 and an annual mean of 12 give 7.
            txtTTerra.Value = (TmediaCC1 + TmediaCC2) / 2
        End If

        Me.Cursor = Cursors.Arrow

    End Sub

    Private Function getComune() As Elementi.Comune
        On Error Resume Next

        Dim ilComune As Elementi.Comune = New Elementi.Comune

        ' When started from TERMOLOG, the lookup uses nomedb and the name box is then disabled.
        If AvviatoDaTERMOLOG Then
            ilComune.RetrieveFromDb(txtComune.Text, nomedb, Nothing)
            txtComune.Enabled = False
        Else
            ilComune.RetrieveFromDbSqlCE(txtComune.Text, Programma.Nome_db)
            Dim ComuneEsiste As Boolean

            ' The existence check and the forced recalculation use the name after
            ' controlloStringaDaRegistrare, while the retrieval uses the raw text. If the climate
            ' data are missing, they are recalculated and the record is read again.
            ComuneEsiste = Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False), Programma.Nome_db)
            If Not ComuneEsiste Then
                Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(txtComune.Text, False), True)
                ilComune.RetrieveFromDbSqlCE(txtComune.Text, Programma.Nome_db)
            End If
        End If

        ' The object is returned even if a retrieval failed; Mostra_Comune checks its ID before
        ' using it.
        Return ilComune

    End Function

End Class
