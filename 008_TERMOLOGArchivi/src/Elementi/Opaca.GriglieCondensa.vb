' Fills two Syncfusion grids with an opaque structure's condensation results: one for surface
' condensation and one for interstitial condensation. The surface grid is built from monthly
' arrays the object already holds (p_te, p_ti, p_Fie, p_Fii, p_n and the valori table). It covers
' only the heating months given by CC, and its column layout depends on TipoCalcolo. The
' interstitial grid runs a fresh Glaser check on this structure and reads its monthly formation
' and accumulation matrices. It takes its interface rows and layer data from
' _grigliaRiepilogoStruttura, so it relies on that grid's rows and cells being filled. The
' interstitial pass also rebuilds Commento_grigliaCondInterstiziale, the AllegatoA_ fields and the
' critical month.
Imports TERMOLOG.Archivi.Glaser
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid

Namespace Elementi
Partial Public Class Opaca
    Inherits Elementi.Base

#Region "Declarations"
#End Region


#Region "Proprieta'"
#End Region


#Region "GrigliaRiepilogoStruttura"

#End Region

#Region "GrigliaCondSuperficiale"

    Public Sub Riempi_grigliaCondSuperficiale()
        ' Any failing statement, such as an index outside p_te or valori, is skipped and the fill
        ' carries on, leaving that cell as it was.
        On Error Resume Next

        ' The grid is created on the first call only; later calls rewrite the same control.
        If IsNothing(_grigliaCondSuperficiale) Then _grigliaCondSuperficiale = New GridControl

        ' The months are counted from 0 (January), as the callers set them from Month - 1, and
        ' index 0 is October as in calcola_Frsi: start 9, 10, 11 (October, November, December)
        ' maps to index 0, 1, 2 and end 3, 2, 1 (April, March, February) to 6, 5, 4. Any other
        ' month leaves the index at 0. For example, October to March loops i = 0 to 5, six rows.
        Dim mese_i, mese_f As Integer
        Select Case CC.MeseInizioRisc
            Case 9 'settembre
                mese_i = 0
            Case 10 'ottobre
                mese_i = 1
            Case 11 'novembre
                mese_i = 2
        End Select

        Select Case CC.MeseFineRisc
            Case 3 'marzo
                mese_f = 6
            Case 2 'febbraio
                mese_f = 5
            Case 1 'gennaio
                mese_f = 4
        End Select
        ' i_gc is the grid row being written. It starts at 1 because row 0 holds the headers, and
        ' it always equals i - mese_i + 1, which the month-name loop below recomputes.
        Dim i_gc As Integer = 1
        Dim i As Integer
        Dim pari As Boolean

        ' TipoCalcolo picks the column layout. Column 1 (Mese) is left blank here and filled by
        ' the month loop afterwards. Cases 2 and 3 write the same columns.
        Select Case TipoCalcolo
            Case 0 'Prospetto 2 - UNI EN ISO 13788  con variazione di umidità per conduzione
                _grigliaCondSuperficiale(0, 1).Text = "Mese"
                _grigliaCondSuperficiale(0, 2).Text = "Te [°C]"
                _grigliaCondSuperficiale(0, 3).Text = "Fie [%]"
                _grigliaCondSuperficiale(0, 4).Text = "Pe [Pa]"
                _grigliaCondSuperficiale(0, 5).Text = "Dp [Pa]"
                _grigliaCondSuperficiale(0, 6).Text = "Pi [Pa]"
                _grigliaCondSuperficiale(0, 7).Text = "Psi [Pa]"
                _grigliaCondSuperficiale(0, 8).Text = "Tsi [°C]"
                _grigliaCondSuperficiale(0, 9).Text = "Ti [°C]"
                _grigliaCondSuperficiale(0, 10).Text = "fRsi"
                _grigliaCondSuperficiale.ColCount = 10
                For i = mese_i To mese_f
                    ' RowCount is raised to the current row before writing, so the grid grows by
                    ' one row per month. With mese_i 1 and mese_f 6 it ends with six data rows.
                    _grigliaCondSuperficiale.RowCount = i_gc
                    ' The p_ arrays are read from index 1 (i + 1), while valori is read from index
                    ' 0 (i).
                    _grigliaCondSuperficiale(i_gc, 2).Text = Format(p_te(i + 1), "#,##0.0")
                    _grigliaCondSuperficiale(i_gc, 3).Text = Format(p_Fie(i + 1), "#,##0")
                    ' The \ operator converts its operands to Long by rounding, so (x * 100 \ 1) /
                    ' 100 rounds to two decimals: 1234.567 becomes 123456.7, then 123457, then
                    ' 1234.57. The fRsi column uses 10000 to keep four decimals.
                    _grigliaCondSuperficiale(i_gc, 4).Text = (valori(i, 2) * 100 \ 1) / 100
                    _grigliaCondSuperficiale(i_gc, 5).Text = (valori(i, 3) * 100 \ 1) / 100
                    _grigliaCondSuperficiale(i_gc, 6).Text = (valori(i, 4) * 100 \ 1) / 100
                    _grigliaCondSuperficiale(i_gc, 7).Text = (valori(i, 5) * 100 \ 1) / 100
                    _grigliaCondSuperficiale(i_gc, 8).Text = (valori(i, 6) * 100 \ 1) / 100
                    _grigliaCondSuperficiale(i_gc, 9).Text = p_ti(i + 1)
                    _grigliaCondSuperficiale(i_gc, 10).Text = (valori(i, 8) * 10000 \ 1) / 10000
                    i_gc = i_gc + 1
                Next

            ' This layout shows the internal temperature and humidity (p_ti, p_Fii) instead of the
            ' external pressure data, and reads valori columns 3 to 6 only.
            Case 1 'Prospetto 5 - UNI EN ISO 13788 senza variazione di umidità per conduzione
                _grigliaCondSuperficiale(0, 1).Text = "Mese"
                _grigliaCondSuperficiale(0, 2).Text = "Te [°C]"
                _grigliaCondSuperficiale(0, 3).Text = "Ti [°C]"
                _grigliaCondSuperficiale(0, 4).Text = "Fi [%]"
                _grigliaCondSuperficiale(0, 5).Text = "Pi [Pa]"
                _grigliaCondSuperficiale(0, 6).Text = "Psi [Pa]"
                _grigliaCondSuperficiale(0, 7).Text = "Tsi [°C]"
                _grigliaCondSuperficiale(0, 8).Text = "fRsi"

                _grigliaCondSuperficiale.ColCount = 8
                For i = mese_i To mese_f
                    _grigliaCondSuperficiale.RowCount = i_gc
                    _grigliaCondSuperficiale(i_gc, 2).Text = Format(p_te(i + 1), "#,##0.0")
                    _grigliaCondSuperficiale(i_gc, 3).Text = Format(p_ti(i + 1), "#,##0.0")
                    _grigliaCondSuperficiale(i_gc, 4).Text = Format(p_Fii(i + 1), "#,##0")
                    _grigliaCondSuperficiale(i_gc, 5).Text = (valori(i, 3) * 100 \ 1) / 100
                    _grigliaCondSuperficiale(i_gc, 6).Text = (valori(i, 4) * 100 \ 1) / 100
                    _grigliaCondSuperficiale(i_gc, 7).Text = (valori(i, 5) * 100 \ 1) / 100
                    _grigliaCondSuperficiale(i_gc, 8).Text = (valori(i, 6) * 100 \ 1) / 100
                    i_gc = i_gc + 1
                Next

            ' Compared with case 0, this layout inserts the air change rate from p_n and shifts
            ' the valori columns by one: Dp comes from column 4 and fRsi from column 9.
            Case 2 'Prospetto 2 - UNI EN ISO 13788 con variazione d’umidità per conduzione
                _grigliaCondSuperficiale(0, 1).Text = "Mese"
                _grigliaCondSuperficiale(0, 2).Text = "Te [°C]"
                _grigliaCondSuperficiale(0, 3).Text = "Fie [%]"
                _grigliaCondSuperficiale(0, 4).Text = "Pe [Pa]"
                _grigliaCondSuperficiale(0, 5).Text = "n [1/h]"
                _grigliaCondSuperficiale(0, 6).Text = "Dp [Pa]"
                _grigliaCondSuperficiale(0, 7).Text = "Pi [Pa]"
                _grigliaCondSuperficiale(0, 8).Text = "Psi [Pa]"
                _grigliaCondSuperficiale(0, 9).Text = "Tsi [°C]"
                _grigliaCondSuperficiale(0, 10).Text = "Ti [°C]"
                _grigliaCondSuperficiale(0, 11).Text = "fRsi"
                _grigliaCondSuperficiale.ColCount = 11

                For i = mese_i To mese_f
                    _grigliaCondSuperficiale.RowCount = i_gc
                    _grigliaCondSuperficiale(i_gc, 2).Text = Format(p_te(i + 1), "#,##0.0")
                    _grigliaCondSuperficiale(i_gc, 3).Text = Format(p_Fie(i + 1), "#,##0")
                    _grigliaCondSuperficiale(i_gc, 4).Text = (valori(i, 2) * 100 \ 1) / 100 'Pa
                    _grigliaCondSuperficiale(i_gc, 5).Text = p_n(i + 1) '"n [1/h]"
                    _grigliaCondSuperficiale(i_gc, 6).Text = (valori(i, 4) * 100 \ 1) / 100 'Dp
                    _grigliaCondSuperficiale(i_gc, 7).Text = (valori(i, 5) * 100 \ 1) / 100 'Pi
                    _grigliaCondSuperficiale(i_gc, 8).Text = (valori(i, 6) * 100 \ 1) / 100 'Psi
                    _grigliaCondSuperficiale(i_gc, 9).Text = (valori(i, 7) * 100 \ 1) / 100 'Tsi
                    _grigliaCondSuperficiale(i_gc, 10).Text = Format(p_ti(i + 1), "#,##0.0")
                    _grigliaCondSuperficiale(i_gc, 11).Text = (valori(i, 9) * 10000 \ 1) / 10000 'fRsi

                    i_gc = i_gc + 1
                Next

            Case 3 'Prospetto 5 - UNI EN ISO 13788   senza perdita per infiltrazione
                _grigliaCondSuperficiale(0, 1).Text = "Mese"
                _grigliaCondSuperficiale(0, 2).Text = "Te [°C]"
                _grigliaCondSuperficiale(0, 3).Text = "Fie [%]"
                _grigliaCondSuperficiale(0, 4).Text = "Pe [Pa]"
                _grigliaCondSuperficiale(0, 5).Text = "n [1/h]"
                _grigliaCondSuperficiale(0, 6).Text = "Dp [Pa]"
                _grigliaCondSuperficiale(0, 7).Text = "Pi [Pa]"
                _grigliaCondSuperficiale(0, 8).Text = "Psi [Pa]"
                _grigliaCondSuperficiale(0, 9).Text = "Tsi [°C]"
                _grigliaCondSuperficiale(0, 10).Text = "Ti [°C]"
                _grigliaCondSuperficiale(0, 11).Text = "fRsi"
                _grigliaCondSuperficiale.ColCount = 11
                For i = mese_i To mese_f
                    With _grigliaCondSuperficiale
                        .RowCount = i_gc
                        _grigliaCondSuperficiale(i_gc, 2).Text = Format(p_te(i + 1), "#,##0.0")
                        _grigliaCondSuperficiale(i_gc, 3).Text = Format(p_Fie(i + 1), "#,##0")
                        _grigliaCondSuperficiale(i_gc, 4).Text = (valori(i, 2) * 100 \ 1) / 100 'Pa
                        _grigliaCondSuperficiale(i_gc, 5).Text = p_n(i + 1) '"n [1/h]"
                        _grigliaCondSuperficiale(i_gc, 6).Text = (valori(i, 4) * 100 \ 1) / 100 'Dp
                        _grigliaCondSuperficiale(i_gc, 7).Text = (valori(i, 5) * 100 \ 1) / 100 'Pi
                        _grigliaCondSuperficiale(i_gc, 8).Text = (valori(i, 6) * 100 \ 1) / 100 'Psi
                        _grigliaCondSuperficiale(i_gc, 9).Text = (valori(i, 7) * 100 \ 1) / 100 'Tsi
                        _grigliaCondSuperficiale(i_gc, 10).Text = Format(p_ti(i + 1), "#,##0.0")
                        _grigliaCondSuperficiale(i_gc, 11).Text = (valori(i, 9) * 10000 \ 1) / 10000  'fRsi

                        i_gc = i_gc + 1
                    End With
                Next
        End Select
        ' Names are stored from position 1, with ottobre first, so mese(i1 + 1) uses the same
        ' index scale as mese_i and mese_f. MeseCritico is compared against them in lower case.
        Dim mese(7) As String
        mese(1) = "ottobre"
        mese(2) = "novembre"
        mese(3) = "dicembre"
        mese(4) = "gennaio"
        mese(5) = "febbraio"
        mese(6) = "marzo"
        mese(7) = "aprile"


        For i1 As Integer = mese_i To mese_f
            ' i_row gives the same row that i_gc reached for that month. For example, mese_i 1 and
            ' i1 1 give row 1.
            Dim i_row As Integer = i1 + 1 - mese_i
            _grigliaCondSuperficiale(i_row, 1).Text = mese(i1 + 1)
            ' The critical month's row is yellow. pari toggles on every row, including the
            ' critical one, so the alternating stripes keep their places around it.
            If LCase(MeseCritico) = mese(i1 + 1) Then
                _grigliaCondSuperficiale.RowStyles(i_row).BackColor = Color.Yellow
            Else
                _grigliaCondSuperficiale.RowStyles(i_row).BackColor = CType(IIf(pari, Color.White, Color.WhiteSmoke), Color)
            End If
            ' Every data row gets the Static cell type.
            _grigliaCondSuperficiale.RowStyles(i_row).CellType = "Static"
            pari = Not pari
        Next

        _grigliaCondSuperficiale.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        ' Columns 0 to ColCount are fitted only after all their text has been set.
        _grigliaCondSuperficiale.Model.ColWidths.ResizeToFit(GridRangeInfo.Cols(0, _grigliaCondSuperficiale.ColCount))

    End Sub

#End Region

#Region "GrigliaCondInterstiziale"

    Public Sub Riempi_grigliaCondInterstiziale()
        On Error Resume Next

        Dim Tempo As Glaser.CondizioniAlContorno
        ' The boundary conditions use the program database and the project's municipality only
        ' when a current report database name is non-empty and a project is loaded. Otherwise the
        ' default constructor is used. In both cases RetrieveFromId then loads them by NomeDB and
        ' Id.
        If Strumenti.Programma.Nome_dbRelazioneCorrente(pfolderTemp) <> "" Then
            If Not IsNothing(progettoCorrente) Then
                Tempo = New Glaser.CondizioniAlContorno(Strumenti.Programma.Nome_db(), progettoCorrente.Comune)
            Else
                Tempo = New Glaser.CondizioniAlContorno()
            End If
        Else
            Tempo = New Glaser.CondizioniAlContorno()
        End If

        Tempo.RetrieveFromId(NomeDB, Id, Nothing)

        ' Calcola runs on this structure with those conditions, and the results are read below
        ' from TestCondensazione.
        Dim _verificaGlaser As New Glaser.VerificaGlaser
        _verificaGlaser.LaStruttura = Me
        _verificaGlaser.LeCC = Tempo
        _verificaGlaser.Calcola()

        If IsNothing(_grigliaCondInterstiziale) Then _grigliaCondInterstiziale = New GridControl

        ' The matrices are indexed [month - 1, interface - 1]. Month 1 is January, matching
        ' MonthName further down.
        Dim condensa(,) As Double = _verificaGlaser.TestCondensazione.FormazioneCondensa
        Dim ca(,) As Double = _verificaGlaser.TestCondensazione.CondensaAccumulata
        Dim tempi(,) As Double = _verificaGlaser.TestCondensazione.Tempi


        Dim i, i_col, i_row, first_row As Integer
        Dim max As Double
        Dim pari As Boolean
        Dim tempo_row As Integer

        ' The search walks months 1 to 12 in order and, within each month, interfaces 1 to the
        ' summary grid's RowCount. first_row is the first interface with |formation| > 1e-6 in the
        ' earliest month that has any; later months are not checked for earlier interfaces.
        i_row = 1
        first_row = 0
        Do
            Dim last_row As Integer = _grigliaRiepilogoStruttura.RowCount
            For i = 1 To last_row
                If Math.Abs(condensa(i_row - 1, i - 1)) > 0.000001 Then
                    first_row = i
                    Exit For
                End If
            Next
            If first_row <> 0 Then Exit Do
            i_row += 1
            If i_row > 12 Then Exit Do
        Loop

        ' With no condensation anywhere, the table starts at interface 3 when the first material
        ' is isotropo, otherwise at interface 1.
        If first_row = 0 Then
            first_row = 1 + IIf(Materiali(0).Tipo = Strumenti.Programma.eTipoMateriale.isotropo, 2, 0)
        End If

        Commento_grigliaCondInterstiziale = ""
        AllegatoA_Condensa = False
        AllegatoA_Dp2 = 0
        Dim mese_ As Integer = 10

        ' This RowCount is provisional; it is set to 13 once the headers are written.
        _grigliaCondInterstiziale.RowCount = (dammiLastRow(_grigliaRiepilogoStruttura) - first_row) * 3 + 1
        _grigliaCondInterstiziale(0, 1).Text = "Mese"
        i_col = 2
        ' riordino shifts the interface letters back by one when the first material is isotropo.
        Dim riordino As Integer = IIf(Materiali(0).Tipo = Strumenti.Programma.eTipoMateriale.isotropo, 1, 0)
        For i = first_row To dammiLastRow(_grigliaRiepilogoStruttura)
            _grigliaCondInterstiziale(0, i_col).Text = "Gc [kg/m²]"
            _grigliaCondInterstiziale(0, i_col + 1).Text = "Ma [kg/m²]"
            ' Each interface takes two columns, Gc and Ma. With riordino 0 and i 2,
            ' Chr(65)/Chr(66) gives "Interf. A/B". With riordino 1 and i 3 the label is the same
            ' "A/B".
            _grigliaCondInterstiziale(1, i_col).Text = "Interf. " & Chr(64 + (i - riordino - 1)) & "/" & Chr(64 - riordino + i)
            _grigliaCondInterstiziale(1, i_col + 1).Text = ""
            i_col += 2
        Next

        ' 13 rows: row 1 holds the interface labels and rows 2 to 13 hold the twelve months.
        _grigliaCondInterstiziale.RowCount = 13

        mese_ = 1
        i_row = 1
        Do
            i_col = 2
            ' tempo_row sits one below the matrix month because row 1 holds the labels.
            tempo_row = i_row + 1
            _grigliaCondInterstiziale(tempo_row, i_col - 1).Text = MonthName(mese_)
            _grigliaCondInterstiziale.RowStyles(tempo_row).BackColor = CType(IIf(pari, Color.White, Color.WhiteSmoke), Color)
            pari = Not pari
            For i = first_row To dammiLastRow(_grigliaRiepilogoStruttura)
                ' Interfaces whose column pair would start beyond the grid's current ColCount are
                ' skipped. ColCount is only set after the loop.
                If i_col <= _grigliaCondInterstiziale.ColCount Then
                    ' max starts at 0 and is shared by the formation and accumulation values.
                    ' _NMCriticoCondensaInterstiziale records the month of the largest positive
                    ' value of either. On ties the earlier month is kept, because the test is
                    ' strictly greater.
                    If condensa(i_row - 1, i - 1) > 0 And condensa(i_row - 1, i - 1) > max Then
                        max = condensa(i_row - 1, i - 1)
                        _NMCriticoCondensaInterstiziale = i_row

                    End If

                    If ca(i_row - 1, i - 1) > 0 And ca(i_row - 1, i - 1) > max Then
                        max = ca(i_row - 1, i - 1)
                        _NMCriticoCondensaInterstiziale = i_row
                    End If

                    ' Values are stored as text with four decimals, and negative ones
                    ' (evaporation) are highlighted yellow.
                    _grigliaCondInterstiziale(tempo_row, i_col).CellValue = Format(condensa(i_row - 1, i - 1), "#,##0.0000")
                    _grigliaCondInterstiziale(tempo_row, i_col + 1).CellValue = Format(ca(i_row - 1, i - 1), "#,##0.0000")

                    If _grigliaCondInterstiziale(tempo_row, i_col).CellValue < 0 Then
                        _grigliaCondInterstiziale(tempo_row, i_col).BackColor = Color.Yellow
                    End If
                    If IsNumeric(_grigliaCondInterstiziale(tempo_row, i_col + 1).Text) Then
                        If (_grigliaCondInterstiziale(tempo_row, i_col + 1).CellValue) < 0 Then
                            _grigliaCondInterstiziale(tempo_row, i_col + 1).BackColor = Color.Yellow
                        End If
                    End If

                    'dati per allegato A di Lombardia
                    Dim SpCondensa, sp, rl, p As Single
                    ' The acceptance check reads the interface's own row in the summary grid:
                    ' column 5 into sp, column 2 into p, column 3 into rl, and column 56 is passed
                    ' directly.
                    sp = 0
                    sp = _grigliaRiepilogoStruttura(i, 5).CellValue

                    p = 0
                    p = _grigliaRiepilogoStruttura(i, 2).CellValue

                    rl = 0
                    rl = _grigliaRiepilogoStruttura(i, 3).CellValue

                    Dim dp2 As Single = 0
                    dp2 = ca(i_row - 1, i - 1)


                    ' AllegatoA_Condensa becomes True on any nonzero accumulated value in any
                    ' month or interface. From then on AllegatoA_Dp2 keeps the largest accumulated
                    ' value seen.
                    If dp2 <> 0 Then AllegatoA_Condensa = True
                    If AllegatoA_Condensa And AllegatoA_Dp2 < dp2 Then
                        AllegatoA_Dp2 = dp2
                    End If

                    Dim testo As String = " - Interf. " & Chr(64 + (i - riordino - 1)) & "/" & Chr(64 - riordino + i)
                    ' When CondensaAccettabile returns False, a line is added with the month, the
                    ' interface, dp2 and whatever SpCondensa holds after the call. Otherwise, only
                    ' a nonzero dp2 adds a formation line.
                    If ClGlobal.CondensaAccettabile(dp2, SpCondensa, sp, rl,
                                           _grigliaRiepilogoStruttura(i, 56).CellValue, p, True, progettoCorrente.IsLombardia) = False Then

                        Commento_grigliaCondInterstiziale = Commento_grigliaCondInterstiziale _
                            & _grigliaCondInterstiziale(tempo_row, i_col - 1).Text _
                            & testo _
                            & My.Resources._La_quantità_di_condensa_è_sup _
                            & Format(dp2, "#,##0.0000") _
                            & " > " _
                            & Format(SpCondensa, "#,##0.0000") & " kg/m²" & vbCrLf
                    Else
                        If dp2 <> 0 Then
                            Commento_grigliaCondInterstiziale = Commento_grigliaCondInterstiziale _
                                & _grigliaCondInterstiziale(tempo_row, i_col - 1).Text _
                                & testo _
                                & My.Resources._Formazione_di_condensa _
                                & Format(dp2, "#,##0.0000") & " kg/m²" & vbCrLf
                        End If
                    End If

                    i_col += 2
                End If

            Next
            ' This wraps month 12 back to 1. Because the loop starts at January, the wrap only
            ' happens after the last month.
            If mese_ = 12 Then mese_ = 0
            mese_ += 1

            i_row += 1
        Loop While i_row <= 12

        ' The label row is included when rows are made Static.
        For i = 1 To _grigliaCondInterstiziale.RowCount
            _grigliaCondInterstiziale.RowStyles(i).CellType = "Static"
        Next


        ' The critical-month line is added only if some month has been recorded as critical.
        If _NMCriticoCondensaInterstiziale > 0 Then
            Commento_grigliaCondInterstiziale = Commento_grigliaCondInterstiziale & My.Resources.String3 & MonthName(_NMCriticoCondensaInterstiziale) & vbCrLf
        End If
        ' After the last month's pass, i_col stands two past the last Ma column, so i_col - 1
        ' covers the month column and every pair. Three interfaces end with i_col 8 and ColCount
        ' 7.
        _grigliaCondInterstiziale.ColCount = i_col - 1

        _grigliaCondInterstiziale.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One

        ' The local boundary conditions and Glaser check are released here; their results are
        ' already copied into the grid and fields.
        Tempo = Nothing
        _verificaGlaser = Nothing

    End Sub

#End Region

End Class
End Namespace
