' Computes ventilation airflow figures for the rooms of this heated zone and returns a readable
' text trace of each intermediate value. A lookup method gives a per-room index chosen by the
' building classification and the room-type index. The flow methods store their results in the
' output objects passed to them and also read the zone's indoor set temperatures and the current
' project's climate data. Ventilazione_2013_PortataMeccanica fills the design flows, the peak
' values and the monthly supply temperature and bve_K for a mechanical flow. The qvekmn_effettivo
' methods then read those values to fill twelve monthly effective flows and one extra value
' computed with bve fixed at 1, so the mechanical step has to run before them.
Imports TERMOLOG.Archivi.Edificio
Imports ArchivioDB.Costanti
Imports TERMOLOG.Strumenti.clStrumenti

Namespace Edificio


    Partial Public Class clZonaRiscaldata_11300 : Implements ICloneable


#Region " PROPRIETA' "

#Region " PROGETTO "


#End Region ' END PROGETTO

#End Region ' END PROPRIETA'

#Region " METODI PRIVATI "

        ''' <summary>
        ''' Looks up a constant from the zone's Classificazione, in some classes also its
        ''' SubClassificazione, and the room's cmbTipologiaAmbiente index. The function's return
        ''' variable is a Double that starts at 0, so any combination not listed below returns 0.
        ''' For example, class E_1_3 with room index 4 returns 1, and class E_1_1 with a subclass
        ''' other than the two tested returns 0.
        ''' </summary>
        Private Function Ventilazione_2013_IndiceAffollamento_10339_1995(ByVal locale As clLocale_11300) As Double
            ' Any runtime error skips to the next statement, so a failed lookup returns whatever
            ' value was assigned before the error, usually 0.
            On Error Resume Next

            ' The outer branch is the building class. Most branches then pick a value by the
            ' room-type index, which is a zero-based position and not a named enum.
            Select Case Classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_1_1

                    ' Inside E_1_1, only two subclasses produce a value. The first depends on the
                    ' room type, and the residential one is flat.
                    If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi Then
                        Select Case locale.cmbTipologiaAmbiente
                            Case 0
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.6
                            Case 1
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.1
                            Case 2
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.0
                            Case 3
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.0
                            ' Room indices above 3 assign nothing and so return 0.
                            Case Else

                        End Select
                    ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali Then
                        ' Residential buildings get 0.04 whatever the room type is.
                        Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.04
                    End If

                ' E_1_2 ignores the room type and returns the same 0.04 as the residential
                ' subclass.
                Case clProgetto.E_CLASSIFICAZIONE.E_1_2
                    Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.04
                Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                    ' E_1_3 uses indices 0 to 7. Indices 4 to 7 all return 1, index 3 returns
                    ' 0.05, and any other index returns 0.
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.2
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.6
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.6
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.05
                        Case 4
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case 5
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case 6
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case 7
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case Else

                    End Select

                ' E_2 uses indices 0 to 6. Indices 5 and 6 explicitly return 0, which is the same
                ' result as an unlisted index.
                Case clProgetto.E_CLASSIFICAZIONE.E_2
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.06
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.12
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.08
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.6
                        Case 4
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case 5
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0
                        Case 6
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0
                        Case Else

                    End Select

                ' E_3 has the longest list, covering indices 0 to 10. Indices 9 and 10 return 1.
                Case clProgetto.E_CLASSIFICAZIONE.E_3
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.08
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.12
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.08
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.08
                        Case 4
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.05
                        Case 5
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.2
                        Case 6
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.2
                        Case 7
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.1
                        Case 8
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.1
                        Case 9
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case 10
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case Else

                    End Select

                ' E_4_1 uses indices 0 to 4, and the first two share 1.5.
                Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1.5
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1.5
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.5
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case 4
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case Else

                    End Select

                Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                    ' E_4_2 handles only the libraries subclass and the worship/exhibition/museum
                    ' subclass. Any other subclass falls through with 0.
                    If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Biblioteche Then
                        Select Case locale.cmbTipologiaAmbiente
                            Case 0
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.3
                            Case 1
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.3
                            Case 2
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case 3
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case Else

                        End Select

                    ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Luoghi_di_culto_mostre_musei Then
                        ' Differs from the libraries table only at index 1, which gives 0.8
                        ' instead of 0.3.
                        Select Case locale.cmbTipologiaAmbiente
                            Case 0
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.3
                            Case 1
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.8
                            Case 2
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case 3
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case Else

                        End Select

                    End If

                Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                    ' E_4_3 has separate tables for bars, restaurants and dance halls. A different
                    ' subclass returns 0.
                    If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar Then
                        Select Case locale.cmbTipologiaAmbiente
                            Case 0
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.8
                            Case 1
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.8
                            Case 2
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.6
                            Case 3
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case 4
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case Else

                        End Select

                    ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti Then
                        ' In the restaurants table every index from 1 to 5 returns 1, and only
                        ' index 0 differs.
                        Select Case locale.cmbTipologiaAmbiente
                            Case 0
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.6
                            Case 1
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case 2
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case 3
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case 4
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case 5
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case Else

                        End Select

                    ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche Then
                        ' This table lists indices 0 to 2 and has no Case Else. A higher index
                        ' matches nothing and returns 0.
                        Select Case locale.cmbTipologiaAmbiente
                            Case 0
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case 1
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                            Case 2
                                Ventilazione_2013_IndiceAffollamento_10339_1995 = 1

                        End Select

                    End If

                ' E_5 uses indices 0 to 8, and only 7 and 8 return 1.
                Case clProgetto.E_CLASSIFICAZIONE.E_5
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.25
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.1
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.2
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.1
                        Case 4
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.2
                        Case 5
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.2
                        Case 6
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.2
                        Case 7
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case 8
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case Else

                    End Select

                ' E_6_1 lists indices 0 to 3. Like the tables below it, it has no Case Else, so
                ' higher indices return 0.
                Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.3
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.2
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1

                    End Select

                ' E_6_2 lists indices 0 to 4. Indices 1 and 2 return 1.5.
                Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.2
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1.5
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1.5
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case 4
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1

                    End Select

                ' E_6_3 lists only indices 0 to 2.
                Case clProgetto.E_CLASSIFICAZIONE.E_6_3
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.2
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1

                    End Select

                ' E_7 lists indices 0 to 11, from 0.3 up to 1.0.
                Case clProgetto.E_CLASSIFICAZIONE.E_7
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.4
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.45
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.45
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.45
                        Case 4
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.6
                        Case 5
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1.0
                        Case 6
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 1.0
                        Case 7
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.5
                        Case 8
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.5
                        Case 9
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.3
                        Case 10
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.3
                        Case 11
                            Ventilazione_2013_IndiceAffollamento_10339_1995 = 0.3

                    End Select
                ' E_8 returns 1 for every room type. Any class not listed in this Select returns
                ' 0.
                Case clProgetto.E_CLASSIFICAZIONE.E_8
                    Ventilazione_2013_IndiceAffollamento_10339_1995 = 1
            End Select
        End Function


        ''' <summary>
        ''' Computes the share Cind of an indirect flow and its reference flow, then returns the two
        ''' values as trace text. The reference flow is the service's qvekmn_riferimento_Totale
        ''' scaled by Cind, so that total must already be set on Servizio_Ventilazione.outVENT.
        ''' </summary>
        Private Function Ventilazione_2013_PortataIndiretta_Cind_qvekmn_riferimento(ByVal locale As clLocale_11300,
                                                                           ByVal Servizio_Ventilazione As clLocale_Ventilazione_Servizio,
                                                                           ByVal PortataIndiretta As clLocale_Ventilazione_PortataIndiretta) As String
            On Error Resume Next

            Dim msg As New System.Text.StringBuilder
            ' Starts with a blank line so the trace of each indirect flow is set apart when
            ' several traces are joined.
            msg.AppendLine(String.Empty)
            msg.Append("PORTATA INDIRETTA ")
            ' The label only tells ZNR/greenhouse apart from every other Tipologia, so any other
            ' value prints as the Trombe wall label. IIf evaluates both strings before choosing
            ' one.
            msg.AppendLine(CStr(IIf(PortataIndiretta.Tipologia = clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA, "[ZNR o SERRA]", "[Muro Trombe]")))
            msg.Append("Aw: ")
            msg.AppendLine(CStr(PortataIndiretta.Aw))
            ' With no window area the direct flow keeps Cind 1 and the whole total, so this gets 0.
            If locale.A_Finestre > 0 Then
                ' Cind is the indirect opening area Aw as a fraction of the room's window area.
                ' For example, Aw = 2 and A_Finestre = 8 give Cind = 0.25.
                PortataIndiretta.outVENT.Cind = PortataIndiretta.Aw / locale.A_Finestre
            Else
                PortataIndiretta.outVENT.Cind = 0.0#
            End If
            msg.Append("Cind: ")
            msg.AppendLine(CStr(PortataIndiretta.outVENT.Cind))
            ' Continuing the example, a total reference flow of 0.04 with Cind = 0.25 gives
            ' qvekmn_riferimento = 0.01 for this indirect flow.
            PortataIndiretta.outVENT.qvekmn_riferimento = Servizio_Ventilazione.outVENT.qvekmn_riferimento_Totale * PortataIndiretta.outVENT.Cind
            msg.Append("qvekmn_riferimento: ")
            msg.AppendLine(CStr(PortataIndiretta.outVENT.qvekmn_riferimento))

            Return msg.ToString()
        End Function

        ''' <summary>
        ''' For a naturally ventilated direct flow, the effective flow has no monthly variation.
        ''' Every month, and the bve = 1 value, copy the direct flow's qvekmn_riferimento. The
        ''' locale parameter is not read here.
        ''' </summary>
        Private Function Ventilazione_2013_PortataDiretta_Naturale_qvekmn_effettivo(ByVal locale As clLocale_11300,
                                                                           ByVal Servizio_Ventilazione As clLocale_Ventilazione_Servizio) As String
            On Error Resume Next

            Dim msg As New System.Text.StringBuilder


            ' Month indices run 0 to 11. MonthName expects 1 to 12, hence i + 1, and with False it
            ' gives the full month name in the current culture.
            For i As Integer = 0 To 11
                Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_effettivo(i) = Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_riferimento
                msg.AppendLine("Mese: " & MonthName(i + 1, False) & " - qvekmn_effettivo: " & CStr(Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_effettivo(i)))

            Next
            ' With no temperature correction, the bve = 1 value equals the monthly values.
            Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_effettivo_bve1 = Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_riferimento
            msg.Append("qvekmn_effettivo_bve1: ")
            msg.AppendLine(CStr(Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_effettivo_bve1))

            Return msg.ToString()
        End Function

        ''' <summary>
        ''' For a mechanically ventilated direct flow, fills each month's effective flow through the
        ''' shared mechanical-flow formula, using that month's bve_K. It also fills a bve = 1 value
        ''' and returns a trace.
        ''' </summary>
        Private Function Ventilazione_2013_PortataDiretta_Meccanica_qvekmn_effettivo(ByVal locale As clLocale_11300,
                                                                                     ByVal Servizio_Ventilazione As clLocale_Ventilazione_Servizio) As String
            On Error Resume Next

            Dim msg As New System.Text.StringBuilder

            For i As Integer = 0 To 11
                ' Reads bve_K(i) from the direct flow's PortataMeccanica output, which
                ' Ventilazione_2013_PortataMeccanica fills. If this runs first, it uses whatever
                ' values those arrays held before. The direct flow's own Cind is passed as well.
                Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_effettivo(i) = Ventilazione_2013_qvekmn_effettivo_PortataMeccanica(locale,
                                                                                                                                        Servizio_Ventilazione.PortataDiretta.PortataMeccanica,
                                                                                                                                        Servizio_Ventilazione.PortataDiretta.PortataMeccanica.outVENT.bve_K(i),
                                                                                                                                        Servizio_Ventilazione.PortataDiretta.outVENT.Cind)

                msg.AppendLine("Mese: " & MonthName(i + 1, False) & " - qvekmn_effettivo: " & CStr(Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_effettivo(i)))
            Next
            ' Passing 1.0 instead of a monthly bve_K gives the flow with no supply-temperature
            ' correction. It is stored apart from the monthly array.
            Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_effettivo_bve1 = Ventilazione_2013_qvekmn_effettivo_PortataMeccanica(locale,
                                                                                                                                  Servizio_Ventilazione.PortataDiretta.PortataMeccanica,
                                                                                                                                  1.0,
                                                                                                                                  Servizio_Ventilazione.PortataDiretta.outVENT.Cind)
            msg.Append("qvekmn_effettivo_bve1: ")
            msg.AppendLine(CStr(Servizio_Ventilazione.PortataDiretta.outVENT.qvekmn_effettivo_bve1))

            Return msg.ToString()
        End Function

        ''' <summary>
        ''' The indirect natural case mirrors the direct natural one. It copies the indirect flow's
        ''' qvekmn_riferimento, set by the Cind method, into all twelve months and the bve = 1
        ''' value. The Servizio_Ventilazione and locale parameters are not read here.
        ''' </summary>
        Private Function Ventilazione_2013_PortataIndiretta_Naturale_qvekmn_effettivo(ByVal locale As clLocale_11300,
                                                                             ByVal Servizio_Ventilazione As clLocale_Ventilazione_Servizio,
                                                                             ByVal PortataIndiretta As clLocale_Ventilazione_PortataIndiretta) As String
            On Error Resume Next

            Dim msg As New System.Text.StringBuilder
            For i As Integer = 0 To 11
                PortataIndiretta.outVENT.qvekmn_effettivo(i) = PortataIndiretta.outVENT.qvekmn_riferimento
                msg.AppendLine("Mese: " & MonthName(i + 1, False) & " - qvekmn_effettivo: " & CStr(PortataIndiretta.outVENT.qvekmn_effettivo(i)))
            Next

            PortataIndiretta.outVENT.qvekmn_effettivo_bve1 = PortataIndiretta.outVENT.qvekmn_riferimento
            msg.Append("qvekmn_effettivo_bve1: ")
            msg.AppendLine(CStr(PortataIndiretta.outVENT.qvekmn_effettivo_bve1))

            Return msg.ToString()
        End Function

        ''' <summary>
        ''' For a mechanical indirect flow that passes through an unheated zone or greenhouse,
        ''' derives a monthly supply temperature from that space's Btr_x factor. It then gets bve_K
        ''' from it and computes the monthly effective flow through the shared mechanical formula.
        ''' The result also includes a bve = 1 value and a trace.
        ''' </summary>
        Private Function Ventilazione_2013_PortataIndiretta_Meccanica_ZNR_Serre_qvekmn_effettivo(ByVal INVOLUCRO_ZNR_e_SerreSolari As clCollezione_ZoneConfinanti,
            ByVal locale As clLocale_11300,
            ByVal Servizio_Ventilazione As clLocale_Ventilazione_Servizio,
            ByVal PortataIndiretta As clLocale_Ventilazione_PortataIndiretta) As String
            On Error Resume Next

            Dim msg As New System.Text.StringBuilder
            ' Btr_x comes from the boundary zone that has the same ID as this indirect flow, using
            ' the heating or cooling variant by service. For any other service, such as
            ' Ventilazione, neither case runs, so Btr_x and the monthly TetaSup below keep their
            ' earlier values.
            Select Case Servizio_Ventilazione.QualeServizio
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                    PortataIndiretta.outVENT_Ind.ZNR_SERRA_Btr_x = INVOLUCRO_ZNR_e_SerreSolari.Find(PortataIndiretta.ID).outINV_ZNR_Serra.Btr_x_Risc_2013
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                    PortataIndiretta.outVENT_Ind.ZNR_SERRA_Btr_x = INVOLUCRO_ZNR_e_SerreSolari.Find(PortataIndiretta.ID).outINV_ZNR_Serra.Btr_x_Raff_2013
            End Select
            msg.Append("Btr_x: ")
            msg.AppendLine(CStr(PortataIndiretta.outVENT_Ind.ZNR_SERRA_Btr_x))

            For i As Integer = 0 To 11
                Select Case Servizio_Ventilazione.QualeServizio
                    Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                        ' Weights between the indoor set point and the monthly outdoor mean. Btr_x
                        ' = 0 gives the indoor temperature and Btr_x = 1 gives the outdoor one.
                        ' For example, Tint = 20, outdoor 5 and Btr_x = 0.6 give 20 - 0.6 * 15 =
                        ' 11.
                        PortataIndiretta.outVENT_Ind.TetaSup(i) = TempIntRiscaldamento - PortataIndiretta.outVENT_Ind.ZNR_SERRA_Btr_x * (TempIntRiscaldamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i))
                    Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                        PortataIndiretta.outVENT_Ind.TetaSup(i) = TempIntRaffrescamento - PortataIndiretta.outVENT_Ind.ZNR_SERRA_Btr_x * (TempIntRaffrescamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i))
                End Select

                ' bve_K for the month is derived from the supply temperature just computed, so
                ' TetaSup(i) must be set before this call.
                PortataIndiretta.outVENT_Ind.bve_K(i) = Ventilazione_2013_bve_k(i, Servizio_Ventilazione, PortataIndiretta.outVENT_Ind.TetaSup(i))

                ' Uses the indirect flow's own PortataMeccanica and Cind, not the direct flow's.
                ' The bve_K is the one from the boundary space, not the mechanical unit's own
                ' bve_K array.
                PortataIndiretta.outVENT.qvekmn_effettivo(i) = Ventilazione_2013_qvekmn_effettivo_PortataMeccanica(locale,
                                                                                                                   PortataIndiretta.PortataMeccanica,
                                                                                                                   PortataIndiretta.outVENT_Ind.bve_K(i),
                                                                                                                   PortataIndiretta.outVENT.Cind)
                msg.AppendLine("Mese: " & MonthName(i + 1, False) & " - TetaSup: " & CStr(PortataIndiretta.outVENT_Ind.TetaSup(i)))
                msg.AppendLine("Mese: " & MonthName(i + 1, False) & " - bve_K: " & CStr(PortataIndiretta.outVENT_Ind.bve_K(i)))
                msg.AppendLine("Mese: " & MonthName(i + 1, False) & " - qvekmn_effettivo: " & CStr(PortataIndiretta.outVENT.qvekmn_effettivo(i)))

            Next
            ' As for the direct flow, the bve = 1 value removes the monthly temperature
            ' correction.
            PortataIndiretta.outVENT.qvekmn_effettivo_bve1 = Ventilazione_2013_qvekmn_effettivo_PortataMeccanica(locale,
                                                                                                                  PortataIndiretta.PortataMeccanica,
                                                                                                                  1.0,
                                                                                                                  PortataIndiretta.outVENT.Cind)
            msg.Append("qvekmn_effettivo_bve1: ")
            msg.AppendLine(CStr(PortataIndiretta.outVENT.qvekmn_effettivo_bve1))

            Return msg.ToString()
        End Function

        ''' <summary>
        ''' Fills the design and peak values of a mechanical flow, then the monthly supply
        ''' temperature TetaSup and the factor bve_K that the effective-flow methods later read.
        ''' Steps run in order because each stage reads outputs written by the stage before it. All
        ''' results go to PortataMeccanica.outVENT, and the trace text is returned.
        ''' </summary>
        Private Function Ventilazione_2013_PortataMeccanica(ByVal locale As clLocale_11300,
            ByVal Servizio_Ventilazione As clLocale_Ventilazione_Servizio,
                                                            ByVal PortataMeccanica As clLocale_Ventilazione_PortataMeccanica) As String
            On Error Resume Next

            Dim msg As New System.Text.StringBuilder

            ' The design flow depends on which fans exist. With both supply and extract fans it is
            ' the larger of the two, and with only one fan it is that fan's flow. Another enum
            ' value leaves qve_des unchanged.
            Select Case PortataMeccanica.enumFunzionamentoVentilatori
                Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero,
                    clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_senza_recupero

                    ' For example, qve_ext = 0.05 and qve_sup = 0.04 give qve_des = 0.05.
                    PortataMeccanica.outVENT.qve_des = Math.Max(PortataMeccanica.qve_ext, PortataMeccanica.qve_sup)
                Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_immissione
                    PortataMeccanica.outVENT.qve_des = PortataMeccanica.qve_sup
                Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
                    PortataMeccanica.outVENT.qve_des = PortataMeccanica.qve_ext
            End Select
            msg.Append("qve_des: ")
            msg.AppendLine(CStr(PortataMeccanica.outVENT.qve_des))

            ' qve_f is the design flow, but never less than the service's qve0.
            PortataMeccanica.outVENT.qve_f = Math.Max(PortataMeccanica.outVENT.qve_des, Servizio_Ventilazione.outVENT.qve0)

            ' The room's q_primo_ve_x is reduced by the supply/extract imbalance relative to
            ' V·n50/3600. The f, e and n50 values are read from this zone's outINV_VENT_2013, not
            ' the room's. Balanced fans give a denominator of 1, so qve_x = q_primo_ve_x. With f/e
            ' = 2 and an imbalance ratio of 0.5, the denominator is 1 + 2 * 0.25 = 1.5.
            PortataMeccanica.outVENT.qve_x = locale.outINV_VENT_2013.q_primo_ve_x / (1 + outINV_VENT_2013.f / outINV_VENT_2013.e * ((PortataMeccanica.qve_sup - PortataMeccanica.qve_ext) / (locale.VolumeNetto * outINV_VENT_2013.n50 / 3600)) ^ 2)
            ' fc_ve is worked out by Ventilazione_2013_fc_ve from the room and this flow's
            ' settings.
            PortataMeccanica.outVENT.fc_ve = Ventilazione_2013_fc_ve(locale,
                                                                PortataMeccanica)
            msg.Append("qve_f: ")
            msg.AppendLine(CStr(PortataMeccanica.outVENT.qve_f))
            msg.Append("qve_x: ")
            msg.AppendLine(CStr(PortataMeccanica.outVENT.qve_x))
            msg.Append("fc_ve: ")
            msg.AppendLine(CStr(PortataMeccanica.outVENT.fc_ve))

            ' Only the climatization type sets alfaK, to 1, and it forces betaK to 0. That makes
            ' the peak flow below use only the natural term. Other types leave alfaK unchanged.
            If PortataMeccanica.cmbTipologiaVentilazione = clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                PortataMeccanica.outVENT.alfaK = 1.0
                msg.Append("alfaK: ")
                msg.AppendLine(CStr(PortataMeccanica.outVENT.alfaK))
                PortataMeccanica.outVENT.betaK = 0.0

            Else
                ' For every other type, betaK comes from function_fG_per and weights the
                ' mechanical part of the peak flow.
                PortataMeccanica.outVENT.betaK = function_fG_per

            End If
            msg.Append("betaK: ")
            msg.AppendLine(CStr(PortataMeccanica.outVENT.betaK))

            ' The peak supply temperature uses the reference outdoor temperature TRif in place of
            ' the monthly means used further down.
            Select Case PortataMeccanica.enumFunzionamentoVentilatori
                Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
                    ' With extraction only, air enters at outdoor conditions, so TetaSup_Picco is
                    ' TRif and bve_K_Picco below becomes exactly 1.
                    PortataMeccanica.outVENT.TetaSup_Picco = progettoCorrente.istanzaComune.TRif
                Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
                    ' When a fixed supply-air temperature is given, it overrides the heat-recovery
                    ' estimate.
                    If PortataMeccanica.boolFlussoAria Then
                        PortataMeccanica.outVENT.TetaSup_Picco = PortataMeccanica.T_ImmissioneFlussoAria
                    Else
                        Select Case Servizio_Ventilazione.QualeServizio
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                                ' Heat recovery moves the supply from TRif toward the indoor set
                                ' point by Eta_hru_eff. For example, TRif = -5, Tint = 20 and
                                ' efficiency 0.7 give -5 + 0.7 * 25 = 12.5.
                                PortataMeccanica.outVENT.TetaSup_Picco = progettoCorrente.istanzaComune.TRif + PortataMeccanica.Eta_hru_eff * (TempIntRiscaldamento - progettoCorrente.istanzaComune.TRif)
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                                PortataMeccanica.outVENT.TetaSup_Picco = progettoCorrente.istanzaComune.TRif + PortataMeccanica.Eta_hru_eff * (TempIntRaffrescamento - progettoCorrente.istanzaComune.TRif)
                            Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                                ' For the Ventilazione service the peak case uses the heating set
                                ' point.
                                PortataMeccanica.outVENT.TetaSup_Picco = progettoCorrente.istanzaComune.TRif + PortataMeccanica.Eta_hru_eff * (TempIntRiscaldamento - progettoCorrente.istanzaComune.TRif)
                        End Select

                    End If
                ' Covers the supply-only and no-recovery double-fan modes: a fixed supply
                ' temperature if one is given, otherwise TRif.
                Case Else
                    If PortataMeccanica.boolFlussoAria Then
                        PortataMeccanica.outVENT.TetaSup_Picco = PortataMeccanica.T_ImmissioneFlussoAria
                    Else
                        PortataMeccanica.outVENT.TetaSup_Picco = progettoCorrente.istanzaComune.TRif
                    End If
            End Select

            ' bve_K_Picco is the supply-to-indoor temperature gap divided by the outdoor-to-indoor
            ' gap. In the recovery example, (20 - 12.5) / (20 + 5) = 0.3. If the set point equals
            ' TRif, the Double division gives infinity or NaN rather than raising an error.
            Select Case Servizio_Ventilazione.QualeServizio
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                    PortataMeccanica.outVENT.bve_K_Picco = (TempIntRiscaldamento - PortataMeccanica.outVENT.TetaSup_Picco) / (TempIntRiscaldamento - progettoCorrente.istanzaComune.TRif)
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                    PortataMeccanica.outVENT.bve_K_Picco = (TempIntRaffrescamento - PortataMeccanica.outVENT.TetaSup_Picco) / (TempIntRaffrescamento - progettoCorrente.istanzaComune.TRif)
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                    PortataMeccanica.outVENT.bve_K_Picco = (TempIntRiscaldamento - PortataMeccanica.outVENT.TetaSup_Picco) / (TempIntRiscaldamento - progettoCorrente.istanzaComune.TRif)
            End Select


            ' The peak flow blends a natural part weighted by (1 - betaK) with a mechanical part,
            ' qve_f * bve_K_Picco * fc_ve + qve_x, weighted by betaK. A ventilation type not
            ' listed here leaves qvekmn_Picco unchanged.
            Select Case PortataMeccanica.cmbTipologiaVentilazione
                Case clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione,
                    clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_ibrida_meccanica_naturale
                    ' The climatization and hybrid types include the room's qve0_segnato in the
                    ' natural part. With climatization, betaK = 0, so the result is just
                    ' qve0_segnato + q_primo_ve_x.
                    PortataMeccanica.outVENT.qvekmn_Picco = (locale.outINV_VENT_2013.qve0_segnato + locale.outINV_VENT_2013.q_primo_ve_x) * (1 - PortataMeccanica.outVENT.betaK) + ((PortataMeccanica.outVENT.qve_f * PortataMeccanica.outVENT.bve_K_Picco * PortataMeccanica.outVENT.fc_ve + PortataMeccanica.outVENT.qve_x) * PortataMeccanica.outVENT.betaK)


                Case clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata
                    ' Controlled mechanical ventilation leaves qve0_segnato out of the natural
                    ' part. With betaK = 1 this reduces to qve_f * bve_K_Picco * fc_ve + qve_x.
                    PortataMeccanica.outVENT.qvekmn_Picco = locale.outINV_VENT_2013.q_primo_ve_x * (1 - PortataMeccanica.outVENT.betaK) + ((PortataMeccanica.outVENT.qve_f * PortataMeccanica.outVENT.bve_K_Picco * PortataMeccanica.outVENT.fc_ve + PortataMeccanica.outVENT.qve_x) * PortataMeccanica.outVENT.betaK)

            End Select
            msg.Append("TetaSup_Picco: ")
            msg.AppendLine(CStr(PortataMeccanica.outVENT.TetaSup_Picco))
            msg.Append("bve_K_Picco: ")
            msg.AppendLine(CStr(PortataMeccanica.outVENT.bve_K_Picco))
            msg.Append("qvekmn_Picco : ")
            msg.AppendLine(CStr(PortataMeccanica.outVENT.qvekmn_Picco))
            msg.AppendLine(String.Empty)

            ' Repeats the supply-temperature choice for each month, using the monthly outdoor mean
            ' in place of TRif.
            For i As Integer = 0 To 11

                Select Case PortataMeccanica.enumFunzionamentoVentilatori
                    Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
                        ' With extraction only, the monthly supply temperature is the outdoor
                        ' monthly mean.
                        PortataMeccanica.outVENT.TetaSup(i) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i)
                    Case clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
                        If PortataMeccanica.boolFlussoAria Then
                            PortataMeccanica.outVENT.TetaSup(i) = PortataMeccanica.T_ImmissioneFlussoAria
                        Else
                            Select Case Servizio_Ventilazione.QualeServizio
                                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                                    ' For example, an outdoor mean of 5, efficiency 0.8 and Tint =
                                    ' 20 give 5 + 0.8 * 15 = 17.
                                    PortataMeccanica.outVENT.TetaSup(i) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i) + PortataMeccanica.Eta_hru_eff * (TempIntRiscaldamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i))
                                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                                    PortataMeccanica.outVENT.TetaSup(i) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i) + PortataMeccanica.Eta_hru_eff * (TempIntRaffrescamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i))
                                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione
                                    ' For the Ventilazione service, the set point toward which
                                    ' recovery moves the supply depends on the month. Heated
                                    ' months use the heating set point and other months use the
                                    ' cooling one.
                                    If progettoCorrente.MeseRiscaldato(i) Then
                                        PortataMeccanica.outVENT.TetaSup(i) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i) + PortataMeccanica.Eta_hru_eff * (TempIntRiscaldamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i))
                                    Else
                                        PortataMeccanica.outVENT.TetaSup(i) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i) + PortataMeccanica.Eta_hru_eff * (TempIntRaffrescamento - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i))
                                    End If

                            End Select

                        End If
                    Case Else
                        If PortataMeccanica.boolFlussoAria Then
                            PortataMeccanica.outVENT.TetaSup(i) = PortataMeccanica.T_ImmissioneFlussoAria
                        Else
                            PortataMeccanica.outVENT.TetaSup(i) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i)
                        End If
                End Select
                ' These monthly bve_K values are what the direct mechanical effective-flow method
                ' reads. Changing how TetaSup is chosen here changes those flows too.
                PortataMeccanica.outVENT.bve_K(i) = Ventilazione_2013_bve_k(i, Servizio_Ventilazione, PortataMeccanica.outVENT.TetaSup(i))
                msg.AppendLine("Mese: " & MonthName(i + 1, False) & " - TetaSup: " & CStr(PortataMeccanica.outVENT.TetaSup(i)))
                msg.AppendLine("Mese: " & MonthName(i + 1, False) & " - bve_K: " & CStr(PortataMeccanica.outVENT.bve_K(i)))
                msg.AppendLine(String.Empty)
            Next

            ' Returns only the trace. All numeric results are already stored on
            ' PortataMeccanica.outVENT.
            Return msg.ToString()
        End Function

#End Region

    End Class

End Namespace
