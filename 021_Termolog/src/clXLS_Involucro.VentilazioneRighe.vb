' Writes the data rows of a room's ventilation tables into an Excel report worksheet through
' Syncfusion XlsIO. Each routine starts wherever the shared row cursor nRiga points. For each row
' it inserts a new row there, styles columns A to letteraFINE, fills cells left to right through
' XLS_AggiornaCella with the column cursor nCol, and then advances nRiga. Two routines write one
' row for the direct flow and one per indirect flow, one with reference values and one with
' mechanical plant values; the other two write one row per month accepted by MeseOK. They rely on
' class state set elsewhere (sheet, workbook, nRiga, nCol, Cella, letteraFINE, formattazione_qve,
' involucroCalcolato), and every table ends with a "Normale" separator row.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.ArchiviUI
Imports RensaTra

Imports Syncfusion
Imports Syncfusion.XlsIO

Partial Public Class clXLS_Involucro
    Inherits clXLS_Base

    ''' <summary>
    ''' Writes the reference-ventilation table for one room: one row for the direct outdoor flow
    ''' when present, then one row per indirect flow, then a separator row. On each row, column 1
    ''' holds the type, column 2 the source and columns 5 to 9 the values; columns 3 and 4 stay
    ''' empty because nCol jumps by 3.
    ''' </summary>
    Private Sub XLS_Ventilazione_EffettivaRiferimento_Locale_RigheTabella(nColonneTabella As Integer, ByRef Ventilazione_Servizio As clLocale_Ventilazione_Servizio, ByRef locale As clLocale_11300)
        ' With On Error Resume Next, a failing statement (for example reading a property of a
        ' Nothing flow object) is skipped, and the row is finished with whatever cells succeeded.
        On Error Resume Next

        ' Last column letter comes from the column count via ASCII: 9 columns gives Chr(73) = "I".
        ' This only yields a valid letter for 1 to 26 columns, since there is no two-letter
        ' handling.
        letteraFINE = Chr(64 + nColonneTabella)
        'Ventilazione diretta
        If Ventilazione_Servizio.boolHoPortataDiretta Then
            nCol = 1
            ' InsertRow at nRiga pushes anything already below down by one row, so the rows are
            ' written in place ahead of existing content rather than over it.
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = "Diretta"
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = "Esterno"
            ' Moves from column 2 to column 5, leaving columns 3 and 4 blank on this row.
            nCol += 3

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Ventilazione_Servizio.outVENT.qve0
            ' Flow-rate cells get the shared formattazione_qve format; the factor columns that
            ' follow keep the default number format.
            sheet.Range(Cella).NumberFormat = formattazione_qve
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = locale.outINV_VENT_2013.fve
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.outVENT_Dir.Aw
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.outVENT.Cind
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.outVENT.qvekmn_riferimento
            sheet.Range(Cella).NumberFormat = formattazione_qve
            nCol += 1

            ' Advance the row cursor so that the next flow row or the separator lands below this
            ' one.
            nRiga += 1
        End If

        If Ventilazione_Servizio.boolHoPortateIndirette Then
            ' One row per indirect flow, in collection order; an empty collection writes no rows
            ' even when the flag is set.
            For Each PortataIndiretta In Ventilazione_Servizio.collPortateIndirette
                nCol = 1
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "Indiretta"
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                Dim descrizione_locale_confinante As String = ""
                ' Only ZNR_SERRA flows get a description: the first zone in
                ' involucroCalcolato.ZoneNON_e_SerreSolari_INV whose Id equals the flow ID. No
                ' match, ZONA_esterna or any other type leaves the cell as an empty string.
                Select Case PortataIndiretta.Tipologia
                    Case clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA
                        For Each ZonaNONSerre In involucroCalcolato.ZoneNON_e_SerreSolari_INV
                            If ZonaNONSerre.Id = PortataIndiretta.ID Then
                                descrizione_locale_confinante = ZonaNONSerre.Descrizione
                                Exit For
                            End If
                        Next
                    Case clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZONA_esterna

                End Select
                sheet.Range(Cella).Text = descrizione_locale_confinante
                nCol += 3

                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Indirect rows have no qve0 and fve values, so columns 5 and 6 show "-".
                sheet.Range(Cella).Text = "-"
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "-"
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = PortataIndiretta.Aw
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = PortataIndiretta.outVENT.Cind
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = PortataIndiretta.outVENT.qvekmn_riferimento
                sheet.Range(Cella).NumberFormat = formattazione_qve
                nCol += 1

                nRiga += 1
            Next
        End If

        ' Separator row in "Normale" style closes the table. It is written even when neither flag
        ' is set, so each call advances nRiga by at least one.
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
        nRiga += 1
    End Sub

    ''' <summary>
    ''' Monthly table for the room's direct flow: one row per month accepted by MeseOK. Column 1
    ''' holds the month name, columns 2 to 4 the mechanical supply data or dashes, and column 5 the
    ''' effective monthly flow; a separator row follows.
    ''' </summary>
    Private Sub XLS_Ventilazione_Effettiva_Locale_PortateDirette_RigheTabella(nColonneTabella As Integer, ByRef Ventilazione_Servizio As clLocale_Ventilazione_Servizio, ByRef locale As clLocale_11300)
        On Error Resume Next

        letteraFINE = Chr(64 + nColonneTabella)

        ' k is the 0-based month index used for every monthly array; months rejected by MeseOK
        ' produce no row, so the table has between zero and twelve data rows.
        For k As Short = 0 To 11
            If Not MeseOK(k) Then Continue For

            nCol = 1
            sheet.InsertRow(nRiga, 1)
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

            '-------------------------------
            Cella = XLS_AggiornaCella(nCol, nRiga)
            ' MonthName is 1-based, hence k + 1; the name follows the current culture.
            sheet.Range(Cella).Text = MonthName(k + 1)
            nCol += 1

            ' The mechanical columns depend on the service's boolVentilazioneMeccanica. Without
            ' it, three "-" placeholders keep the effective flow in column 5.
            If Ventilazione_Servizio.boolVentilazioneMeccanica Then
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.PortataMeccanica.outVENT.TetaSup(k)
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.PortataMeccanica.outVENT.bve_K(k)
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Fixed 0.33 written as a literal in the fourth column; it is the same in every
                ' month and in the other tables.
                sheet.Range(Cella).Number = 0.33
                nCol += 1
            Else
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "-"
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "-"
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "-"
                nCol += 1
            End If

            Cella = XLS_AggiornaCella(nCol, nRiga)
            ' The effective flow for month k is written whether or not the flow is mechanical.
            sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.outVENT.qvekmn_effettivo(k)
            sheet.Range(Cella).NumberFormat = formattazione_qve
            nCol += 1

            nRiga += 1
        Next
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
        nRiga += 1
    End Sub

    ''' <summary>
    ''' Same monthly layout as the direct-flow version, but for a single indirect flow. The
    ''' mechanical columns are chosen by the caller's boolMeccanica argument, and their values come
    ''' from the flow's outVENT_Ind.
    ''' </summary>
    Private Sub XLS_Ventilazione_Effettiva_Locale_PortateIndirette_RigheTabella(boolMeccanica As Boolean, nColonneTabella As Integer, ByRef PortataIndiretta As clLocale_Ventilazione_PortataIndiretta, ByRef locale As clLocale_11300)
        On Error Resume Next

        letteraFINE = Chr(64 + nColonneTabella)

        For k As Short = 0 To 11
            ' As in the direct-flow table, skipped months leave no row, and nRiga advances only
            ' for written months.
            If Not MeseOK(k) Then Continue For

            nCol = 1
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

            '-------------------------------
            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = MonthName(k + 1)
            nCol += 1

            If boolMeccanica Then
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = PortataIndiretta.outVENT_Ind.TetaSup(k)
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = PortataIndiretta.outVENT_Ind.bve_K(k)
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = 0.33
                nCol += 1
            Else
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "-"
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "-"
                nCol += 1
                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "-"
                nCol += 1
            End If

            Cella = XLS_AggiornaCella(nCol, nRiga)
            ' The effective monthly flow comes from outVENT, while the mechanical columns above
            ' read outVENT_Ind.
            sheet.Range(Cella).Number = PortataIndiretta.outVENT.qvekmn_effettivo(k)
            sheet.Range(Cella).NumberFormat = formattazione_qve
            nCol += 1

            nRiga += 1
        Next
        ' Closing "Normale" row, written even if every month was skipped.
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
        nRiga += 1
    End Sub

    ''' <summary>
    ''' Mechanical-plant table: one row for the direct flow and one per indirect flow, across 15
    ''' columns. They are type and source, blank columns 3 and 4, then qve0_segnato, q_primo_ve_x,
    ''' supply, extract, qve_des, qve_f, fc_ve, qve_x, betaK, alfaK and 0.33.
    ''' </summary>
    Private Sub XLS_Ventilazione_PortataAddievlarixImpiantoMeccanico_RigheTabella(nColonneTabella As Integer, ByRef Ventilazione_Servizio As clLocale_Ventilazione_Servizio, ByRef locale As clLocale_11300)
        On Error Resume Next

        letteraFINE = Chr(64 + nColonneTabella)
        'Ventilazione diretta
        If Ventilazione_Servizio.boolHoPortataDiretta Then
            nCol = 1
            sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
            sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = "Diretta"
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Text = "Esterno"
            nCol += 3

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = locale.outINV_VENT_2013.qve0_segnato
            sheet.Range(Cella).NumberFormat = formattazione_qve
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = locale.outINV_VENT_2013.q_primo_ve_x
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            ' The supply column shows "-" only when the fans are NON_FUNZIONANTE; every other mode
            ' writes qve_sup with the flow format.
            Select Case Ventilazione_Servizio.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori
                Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.NON_FUNZIONANTE
                    sheet.Range(Cella).Text = "-"
                Case Else
                    sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.PortataMeccanica.qve_sup
                    sheet.Range(Cella).NumberFormat = formattazione_qve
            End Select
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            ' The extract column checks the mode on its own: Solo_ventilatore_estrazione writes
            ' "-", and any other mode, including NON_FUNZIONANTE, writes qve_ext.
            Select Case Ventilazione_Servizio.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori
                Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
                    sheet.Range(Cella).Text = "-"
                Case Else
                    sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.PortataMeccanica.qve_ext
                    sheet.Range(Cella).NumberFormat = formattazione_qve
            End Select
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.PortataMeccanica.outVENT.qve_des
            sheet.Range(Cella).NumberFormat = formattazione_qve
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.PortataMeccanica.outVENT.qve_f
            sheet.Range(Cella).NumberFormat = formattazione_qve
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.PortataMeccanica.outVENT.fc_ve
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.PortataMeccanica.outVENT.qve_x
            sheet.Range(Cella).NumberFormat = formattazione_qve
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.PortataMeccanica.outVENT.betaK
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = Ventilazione_Servizio.PortataDiretta.PortataMeccanica.outVENT.alfaK
            nCol += 1

            Cella = XLS_AggiornaCella(nCol, nRiga)
            sheet.Range(Cella).Number = 0.33
            nCol += 1

            nRiga += 1
        End If

        If Ventilazione_Servizio.boolHoPortateIndirette Then
            For Each PortataIndiretta In Ventilazione_Servizio.collPortateIndirette
                nCol = 1
                sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
                sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("rigaBIANCAStyle")

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Text = "Indiretta"
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                Dim descrizione_locale_confinante As String = ""
                ' Same description lookup as in the reference table: only ZNR_SERRA flows matched
                ' by ID get a zone name; otherwise the cell is empty.
                Select Case PortataIndiretta.Tipologia
                    Case clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA
                        For Each ZonaNONSerre In involucroCalcolato.ZoneNON_e_SerreSolari_INV
                            If ZonaNONSerre.Id = PortataIndiretta.ID Then
                                descrizione_locale_confinante = ZonaNONSerre.Descrizione
                                Exit For
                            End If
                        Next
                    Case clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZONA_esterna

                End Select
                sheet.Range(Cella).Text = descrizione_locale_confinante

                nCol += 3

                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' Columns 5 and 6 come from the room's outINV_VENT_2013 rather than from the
                ' indirect flow, so every indirect row repeats the direct row's values there.
                sheet.Range(Cella).Number = locale.outINV_VENT_2013.qve0_segnato
                sheet.Range(Cella).NumberFormat = formattazione_qve
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = locale.outINV_VENT_2013.q_primo_ve_x
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' The supply and extract columns use this indirect flow's own mechanical mode,
                ' with the same dash rules as the direct row.
                Select Case PortataIndiretta.PortataMeccanica.enumFunzionamentoVentilatori
                    Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.NON_FUNZIONANTE
                        sheet.Range(Cella).Text = "-"
                    Case Else
                        sheet.Range(Cella).Number = PortataIndiretta.PortataMeccanica.qve_sup
                        sheet.Range(Cella).NumberFormat = formattazione_qve
                End Select
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                Select Case PortataIndiretta.PortataMeccanica.enumFunzionamentoVentilatori
                    Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
                        sheet.Range(Cella).Text = "-"
                    Case Else
                        sheet.Range(Cella).Number = PortataIndiretta.PortataMeccanica.qve_ext
                        sheet.Range(Cella).NumberFormat = formattazione_qve
                End Select
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                ' From here on, each value comes from the indirect flow's
                ' PortataMeccanica.outVENT, in the same column order as the direct row.
                sheet.Range(Cella).Number = PortataIndiretta.PortataMeccanica.outVENT.qve_des
                sheet.Range(Cella).NumberFormat = formattazione_qve
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = PortataIndiretta.PortataMeccanica.outVENT.qve_f
                sheet.Range(Cella).NumberFormat = formattazione_qve
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = PortataIndiretta.PortataMeccanica.outVENT.fc_ve
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = PortataIndiretta.PortataMeccanica.outVENT.qve_x
                sheet.Range(Cella).NumberFormat = formattazione_qve
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = PortataIndiretta.PortataMeccanica.outVENT.betaK
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = PortataIndiretta.PortataMeccanica.outVENT.alfaK
                nCol += 1

                Cella = XLS_AggiornaCella(nCol, nRiga)
                sheet.Range(Cella).Number = 0.33
                nCol += 1

                nRiga += 1
            Next
        End If

        ' Closing "Normale" row, added even when no flow rows were written.
        sheet.InsertRow(nRiga, 1, ExcelInsertOptions.FormatDefault)
        sheet.Range("A" & nRiga & ":" & letteraFINE & nRiga).CellStyle = workbook.Styles("Normale")
        nRiga += 1
    End Sub

End Class
