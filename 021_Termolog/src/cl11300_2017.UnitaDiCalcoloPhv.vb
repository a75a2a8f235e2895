' Adjusts the monthly primary-energy results held in a per-service calculation-unit output object,
' and can trace each adjustment to a text file. Each of the three routines builds a trace file
' name from the service letter and from whether the building serves that service centrally or per
' autonomous unit. It then walks the twelve months, skipping unheated months for H and uncooled
' months for C, and changes the arrays of outUnitaCalcolo in place. The first two add electric and
' solar primary-energy terms to Qp_nren and Qp_ren; the third removes CG-covered electricity from
' Qel and on-site PV primary energy from Qp_nren and Qp_ren, clamping each at zero. They share the
' class field swrScrivi as the open writer and the AbilitaTXT switch, which gates every write but
' never the arithmetic, and because the arrays change in place, running a routine twice on the
' same object applies its terms twice.
Imports TERMOLOG.Archivi
Imports System.Math
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.WordProcessor
Imports TERMOLOG_WordProcessor

Partial Public Class cl11300_2017
    Inherits cl11300


#Region "Sistema di emissione"

#Region "Metodi di scrittura"

#Region "Riscaldamento"

#Region "Scritture"

    ''' <summary>
    ''' Stampo i dati qp_nren / qp_ren Output prima della somma Elettrico(proveniente da aggiuntaElettrico)
    ''' e DOPO la somma Elettrico
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_SingoloServizio(ByRef outUnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, singoloServizio As clDati.E_SINGOLO_SERVIZIO, Optional ByVal nomeUI_Termoautonoma As String = "")

        ' With this handler any runtime error, such as a trace file that cannot be created or
        ' written, sends execution to the next statement, so the monthly sums still run even when
        ' the trace writes fail.
        On Error Resume Next
        Dim nomefiltxt As String = ""

        ' The name depends only on the service letter and one centralization flag: W reads the
        ' hot-water flag, C the cooling flag, and H, L, T and V all read the heating flag. The
        ' autonomous variant appends nomeUI_Termoautonoma so each unit gets its own file.
        Select Case singoloServizio

            Case E_SINGOLO_SERVIZIO.H

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.W

                If Edificio.CENTRALIZZATO_ACS = True Then
                    nomefiltxt = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.C

                If Edificio.CENTRALIZZATO_Raffrescamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.L

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.T

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.V

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_piu_Qel_AlLordo_Phv_EsclusaGenerazione_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

        End Select

        ' Passing False to the StreamWriter overwrites any file of the same name, so only the
        ' latest trace survives; the writer is stored in the shared swrScrivi field, which the
        ' three routines reuse one after another.
        If AbilitaTXT = True Then swrScrivi = New IO.StreamWriter(nomefiltxt & ".txt", False)

        ' Months are indexed 0 to 11 in both outUnitaCalcolo and progettoCorrente; MonthName
        ' expects 1 to 12, hence mese + 1 in the trace heading.
        For mese As Integer = 0 To 11

            Dim salto As Boolean = False

            ' Only H and C have a month filter; W, L, T and V are processed in all twelve months.
            Select Case singoloServizio

                Case E_SINGOLO_SERVIZIO.H

                    If progettoCorrente.MeseRiscaldato(mese) = False Then

                        salto = True

                    End If

                Case E_SINGOLO_SERVIZIO.C

                    If progettoCorrente.MeseRaffrescato(mese) = False Then

                        salto = True

                    End If

            End Select


            ' The skip covers the sums as well as the trace, so in a month outside the heating or
            ' cooling season both Qp arrays keep the values they had on entry.
            If salto = False Then

                If AbilitaTXT = True Then swrScrivi.WriteLine("Mese: " & MonthName(mese + 1))
                If AbilitaTXT = True Then swrScrivi.WriteLine("")


                ' The values before the sum are written first so the trace shows each addend, and
                ' the lines after the sum show the resulting total.
                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_nren PRIMA DI SOMMARE Elettrico: " & outUnitaCalcolo.Qp_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_ren PRIMA DI SOMMARE Elettrico: " & outUnitaCalcolo.Qp_ren(mese) & ".")


                ' The electric terms are read from the same output object, so they must already be
                ' filled for every month processed here.
                If AbilitaTXT = True Then swrScrivi.WriteLine("Qel_AlLordo_Phv_EsclusaGenerazione_Primario_nren: " _
                                                              & outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione_Primario_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qel_AlLordo_Phv_EsclusaGenerazione_Primario_ren: " _
                                                              & outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione_Primario_ren(mese) & ".")

                ' Example: Qp_nren 100 and Qel_AlLordo_Phv_EsclusaGenerazione_Primario_nren 20
                ' give Qp_nren 120 for that month; the renewable pair on the next line is summed
                ' the same way, and nothing is clamped since this routine only adds.
                outUnitaCalcolo.Qp_nren(mese) += outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione_Primario_nren(mese)

                outUnitaCalcolo.Qp_ren(mese) += outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione_Primario_ren(mese)


                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_nren DOPO AVER SOMMATO Elettrico: " _
                                                              & outUnitaCalcolo.Qp_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_ren DOPO AVER SOMMATO Elettrico: " _
                                                              & outUnitaCalcolo.Qp_ren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("")

            End If

        Next

        ' Closing flushes the buffered lines to disk; when AbilitaTXT is False no writer was
        ' opened here and none is closed.
        If AbilitaTXT = True Then swrScrivi.Close()

    End Sub


    ''' <summary>
    ''' Stampo i dati qp_nren / qp_ren Output prima della somma Solare Termico(proveniente da estraSol_Termo)
    ''' e prima della somma Solare Fotovoltaico(proveniente da estrapolaElettrico)
    ''' e DOPO la somma Solare Termico e DOPO la somma Solare Fotovoltaico
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_SingoloServizio(ByRef outUnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, singoloServizio As clDati.E_SINGOLO_SERVIZIO, Optional ByVal nomeUI_Termoautonoma As String = "")

        ' Same error behaviour as the electric routine: a failing write is passed over and the
        ' sums still run.
        On Error Resume Next
        Dim nomefiltxt As String = ""

        ' File naming follows the same pattern as the other two routines, with H, L, T and V keyed
        ' to the heating flag.
        Select Case singoloServizio

            Case E_SINGOLO_SERVIZIO.H

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.W

                If Edificio.CENTRALIZZATO_ACS = True Then
                    nomefiltxt = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.C

                If Edificio.CENTRALIZZATO_Raffrescamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.L

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.T

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.V

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_piu_Sol_CopertoDaPhv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

        End Select

        ' As above, an existing trace with the same name is overwritten.
        If AbilitaTXT = True Then swrScrivi = New IO.StreamWriter(nomefiltxt & ".txt", False)

        ' The month filter matches the electric routine, and skipped months leave both Qp arrays
        ' unchanged.
        For mese As Integer = 0 To 11

            Dim salto As Boolean = False

            Select Case singoloServizio

                Case E_SINGOLO_SERVIZIO.H

                    If progettoCorrente.MeseRiscaldato(mese) = False Then

                        salto = True

                    End If

                Case E_SINGOLO_SERVIZIO.C

                    If progettoCorrente.MeseRaffrescato(mese) = False Then

                        salto = True

                    End If

            End Select


            If salto = False Then

                If AbilitaTXT = True Then swrScrivi.WriteLine("Mese: " & MonthName(mese + 1))
                If AbilitaTXT = True Then swrScrivi.WriteLine("")

                ' Two additions run in sequence within each month, solar thermal first and then
                ' the PV share, so the "before PV" lines repeat the "after solar thermal" totals.
                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_nren PRIMA DI SOMMARE Solare Termico: " & outUnitaCalcolo.Qp_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_ren PRIMA DI SOMMARE Solare Termico: " & outUnitaCalcolo.Qp_ren(mese) & ".")


                If AbilitaTXT = True Then swrScrivi.WriteLine("Q_sol_out_Primario_nren: " & outUnitaCalcolo.Q_sol_out_Primario_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Q_sol_out_Primario_ren: " & outUnitaCalcolo.Q_sol_out_Primario_ren(mese) & ".")


                ' Example: Qp_nren 80 plus Q_sol_out_Primario_nren 5 gives 85, which is then the
                ' starting value for the PV step below.
                outUnitaCalcolo.Qp_nren(mese) += outUnitaCalcolo.Q_sol_out_Primario_nren(mese)

                outUnitaCalcolo.Qp_ren(mese) += outUnitaCalcolo.Q_sol_out_Primario_ren(mese)

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_nren DOPO AVER SOMMATO Solare Termico: " _
                                                              & outUnitaCalcolo.Qp_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_ren DOPO AVER SOMMATO Solare Termico: " _
                                                              & outUnitaCalcolo.Qp_ren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_nren PRIMA DI SOMMARE Solare Fotovoltaico: " _
                                                              & outUnitaCalcolo.Qp_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_ren PRIMA DI SOMMARE Solare Fotovoltaico: " _
                                                              & outUnitaCalcolo.Qp_ren(mese) & ".")


                If AbilitaTXT = True Then swrScrivi.WriteLine("Qel_CopertoDaPhv_OSSol_Primario_nren: " _
                                                              & outUnitaCalcolo.Qel_CopertoDaPhv_OSSol_Primario_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qel_CopertoDaPhv_OSSol_Primario_ren: " _
                                                              & outUnitaCalcolo.Qel_CopertoDaPhv_OSSol_Primario_ren(mese) & ".")


                ' Continuing the example, Qel_CopertoDaPhv_OSSol_Primario_nren 3 brings Qp_nren to
                ' 88; there is no clamp, so a negative term in either array would lower the total.
                outUnitaCalcolo.Qp_nren(mese) += outUnitaCalcolo.Qel_CopertoDaPhv_OSSol_Primario_nren(mese)

                outUnitaCalcolo.Qp_ren(mese) += outUnitaCalcolo.Qel_CopertoDaPhv_OSSol_Primario_ren(mese)


                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_nren DOPO AVER SOMMATO Solare Fotovoltaico: " _
                                                              & outUnitaCalcolo.Qp_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_ren DOPO AVER SOMMATO Solare Fotovoltaico: " _
                                                              & outUnitaCalcolo.Qp_ren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("")

            End If

        Next


        ' Closing flushes the trace; the arrays were already updated whether or not tracing was
        ' on.
        If AbilitaTXT = True Then swrScrivi.Close()

    End Sub

    ''' <summary>
    ''' Works on different arrays from the two additive routines: it reduces the electric demand Qel
    ''' by the part covered by cogeneration, and the primary energies Qp_nren and Qp_ren by on-site
    ''' PV electricity, keeping all three at zero or above. File naming and month skipping follow
    ''' the same rules as the two routines above.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Qp_Al_Netto_Phv_SingoloServizio(ByRef outUnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, singoloServizio As clDati.E_SINGOLO_SERVIZIO, Optional ByVal nomeUI_Termoautonoma As String = "")

        ' Errors are passed over as in the other routines, so a failed trace does not stop the
        ' subtractions and clamps.
        On Error Resume Next
        Dim nomefiltxt As String = ""

        Select Case singoloServizio

            Case E_SINGOLO_SERVIZIO.H

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_Al_Netto_Phv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("H_UnitaDiCalcolo_Qp_Al_Netto_Phv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.W

                If Edificio.CENTRALIZZATO_ACS = True Then
                    nomefiltxt = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_Al_Netto_Phv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("W_UnitaDiCalcolo_Qp_Al_Netto_Phv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.C

                If Edificio.CENTRALIZZATO_Raffrescamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_Al_Netto_Phv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("C_UnitaDiCalcolo_Qp_Al_Netto_Phv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.L

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_Al_Netto_Phv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("L_UnitaDiCalcolo_Qp_Al_Netto_Phv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.T

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_Al_Netto_Phv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("T_UnitaDiCalcolo_Qp_Al_Netto_Phv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

            Case E_SINGOLO_SERVIZIO.V

                If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                    nomefiltxt = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_Al_Netto_Phv_Centralizzata")
                Else
                    nomefiltxt = CreaNomeTxt_2013("V_UnitaDiCalcolo_Qp_Al_Netto_Phv_Termoautonoma_" & nomeUI_Termoautonoma)
                End If

        End Select

        ' Overwrites any earlier trace of the same name, as in the other routines.
        If AbilitaTXT = True Then swrScrivi = New IO.StreamWriter(nomefiltxt & ".txt", False)

        For mese As Integer = 0 To 11

            Dim salto As Boolean = False

            Select Case singoloServizio

                Case E_SINGOLO_SERVIZIO.H

                    If progettoCorrente.MeseRiscaldato(mese) = False Then

                        salto = True

                    End If

                Case E_SINGOLO_SERVIZIO.C

                    If progettoCorrente.MeseRaffrescato(mese) = False Then

                        salto = True

                    End If

            End Select


            ' The subtractions and clamps sit inside this test, so an unheated H month or an
            ' uncooled C month keeps its Qel and Qp values exactly as received.
            If salto = False Then

                If AbilitaTXT = True Then swrScrivi.WriteLine("Mese: " & MonthName(mese + 1))
                If AbilitaTXT = True Then swrScrivi.WriteLine("")


                If AbilitaTXT = True Then swrScrivi.WriteLine("Qel PRIMA DI SOTTRARRE l' On Site CG: " _
                                                              & outUnitaCalcolo.Qel(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("On Site CG: " _
                                                               & outUnitaCalcolo.Qel_CopertoDaCG(mese) & ".")

                ' Qel is clamped right after the CG subtraction and before its "after" line, so
                ' the trace already shows the clamped value. Example: Qel 50 with Qel_CopertoDaCG
                ' 70 gives -20, stored as 0.
                outUnitaCalcolo.Qel(mese) -= outUnitaCalcolo.Qel_CopertoDaCG(mese)

                If outUnitaCalcolo.Qel(mese) < 0 Then

                    outUnitaCalcolo.Qel(mese) = 0

                End If

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qel DOPO AVER SOTTRATTO On Site CG: " _
                                                              & outUnitaCalcolo.Qel(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("")


                ' The Qp trace starts from the values left by any earlier additions on this
                ' object, not from the Qel just adjusted.
                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_nren PRIMA DI SOTTRARRE l' On Site Phv elettrico nren: " _
                                                              & outUnitaCalcolo.Qp_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_ren PRIMA DI SOTTRARRE l' On Site Phv elettrico ren: " _
                                                              & outUnitaCalcolo.Qp_ren(mese) & ".")


                If AbilitaTXT = True Then swrScrivi.WriteLine("On Site Phv elettrico nren: " _
                                                               & outUnitaCalcolo.Qel_CopertoDaPhv_OSEl_Primario_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("On Site Phv elettrico ren: " _
                                                               & outUnitaCalcolo.Qel_CopertoDaPhv_OSEl_Primario_ren(mese) & ".")


                ' Each primary-energy array loses only its own PV term; nren and ren are handled
                ' independently, so one can reach zero while the other stays positive.
                outUnitaCalcolo.Qp_nren(mese) -= outUnitaCalcolo.Qel_CopertoDaPhv_OSEl_Primario_nren(mese)

                outUnitaCalcolo.Qp_ren(mese) -= outUnitaCalcolo.Qel_CopertoDaPhv_OSEl_Primario_ren(mese)

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_nren DOPO AVER SOTTRATTO On Site Phv elettrico nren: " _
                                                              & outUnitaCalcolo.Qp_nren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("Qp_ren DOPO AVER SOTTRATTO On Site Phv elettrico ren: " _
                                                              & outUnitaCalcolo.Qp_ren(mese) & ".")

                If AbilitaTXT = True Then swrScrivi.WriteLine("")

                ' These clamps run after the "after" lines, so the trace first shows a negative
                ' total and then the N.B. note. Example: Qp_nren 30 minus an on-site PV nren of 45
                ' prints -15, then is set to 0.
                If outUnitaCalcolo.Qp_nren(mese) < 0 Then

                    outUnitaCalcolo.Qp_nren(mese) = 0

                    If AbilitaTXT = True Then swrScrivi.WriteLine("N.B. SETTO Qp_nren =0 perchè negativa")

                    If AbilitaTXT = True Then swrScrivi.WriteLine("")

                End If

                ' The ren clamp is separate, with its own note, and runs whether or not nren was
                ' clamped.
                If outUnitaCalcolo.Qp_ren(mese) < 0 Then

                    outUnitaCalcolo.Qp_ren(mese) = 0

                    If AbilitaTXT = True Then swrScrivi.WriteLine("N.B. SETTO Qp_ren =0 perchè negativa")

                    If AbilitaTXT = True Then swrScrivi.WriteLine("")

                End If

            End If

        Next

        ' Closing flushes the trace; the clamped values are already stored in outUnitaCalcolo.
        If AbilitaTXT = True Then swrScrivi.Close()

    End Sub


#End Region

#End Region

#End Region

#End Region

End Class
