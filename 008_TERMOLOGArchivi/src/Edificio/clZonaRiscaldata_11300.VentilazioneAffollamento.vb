' Fills each room's ventilation inputs for a heated zone from fixed tables. The tables are keyed
' by the zone's Classificazione and SubClassificazione and by the room's cmbTipologiaAmbiente
' index, and give one of qop, qos or nBase, plus a crowding index. Ventilazione_2017_Zona stores
' the zone-level f, e, n50 and n_segnato, and Ventilazione_2013_PerLocale later reads n50, e and
' n_segnato to scale each room's net volume, so the zone step has to run first. PerLocale then
' calls the lookup, applies diagnosis or user overrides and sets fve, and both calculation methods
' return a plain-text trace of what they stored. The qop/qos/nBase table and the 2013 crowding
' table have the same number of combo positions for every classification branch, so adding or
' reordering a room type means editing both together.
Option Strict Off
Option Explicit On

Imports TERMOLOG.Archivi.Generatore

Namespace Edificio
Partial Public Class clZonaRiscaldata_11300

    Implements System.ICloneable


#Region "INTEGRATA METODO SOTTOSTANTE"
    ''' <summary>
    ''' Chooses the base ventilation values for one room and writes them into
    ''' locale.outINV_VENT_2013. Apart from the diagnosiConsip shortcut, a matched row sets exactly
    ''' one of qop, qos or nBase and leaves the other two at zero. For example, classification E_5
    ''' with combo index 2 ends with qop = 14, qos = 0 and nBase = 0. An index or subclassification
    ''' with no row leaves all three at zero, and no error is reported.
    ''' </summary>
    Public Sub Ventilazione_2013_qop_qos_nBase_10339_1995(ByRef locale As clLocale_11300, ByVal diagnosiConsip As Boolean)
        ' Any runtime error, such as a locale that is Nothing, is skipped instead of raised, so
        ' the outputs can be left at whatever was set before the failure.
        On Error Resume Next

        ' The three outputs are cleared first because each branch below assigns only one of them.
        ' Without this, values from an earlier call or another room type would stay in the fields
        ' that were not assigned.
        locale.outINV_VENT_2013.qop = 0
        locale.outINV_VENT_2013.qos = 0
        locale.outINV_VENT_2013.nBase = 0

        ' In a Consip diagnosis the tables are not used: nBase is fixed at 0.5 and qop and qos
        ' stay zero. The crowding index is still looked up separately by the caller.
        If diagnosiConsip Then
            locale.outINV_VENT_2013.nBase = 0.5
            Exit Sub
        End If


        ' The outer switch uses the zone's classification. Most inner switches use the room's
        ' combo position, so each Case number must match the order of the choices offered for that
        ' classification.
        Select Case Classificazione
            Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                ' Only two E_1_1 subclassifications are handled. Any other E_1_1 subclassification
                ' leaves qop, qos and nBase at zero.
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi Then
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            locale.outINV_VENT_2013.qop = 9
                        Case 1
                            locale.outINV_VENT_2013.qop = 11
                        Case 2
                            locale.outINV_VENT_2013.nBase = 8
                        Case 3
                            locale.outINV_VENT_2013.nBase = 16
                    End Select
                ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali Then
                    locale.outINV_VENT_2013.nBase = 0.5
                End If
            ' E_1_2 does not depend on the room type: every room gets nBase 0.5, the same value as
            ' residential E_1_1 and the Consip shortcut.
            Case clProgetto.E_CLASSIFICAZIONE.E_1_2
                locale.outINV_VENT_2013.nBase = 0.5
            Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                ' For E_1_3, positions 0–3 give a qop value and positions 4–7 switch to nBase,
                ' alternating 8 and 16.
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        locale.outINV_VENT_2013.qop = 11
                    Case 1
                        locale.outINV_VENT_2013.qop = 5.5
                    Case 2
                        locale.outINV_VENT_2013.qop = 10
                    Case 3
                        locale.outINV_VENT_2013.qop = 11
                    Case 4
                        locale.outINV_VENT_2013.nBase = 8
                    Case 5
                        locale.outINV_VENT_2013.nBase = 16
                    Case 6
                        locale.outINV_VENT_2013.nBase = 8
                    Case 7
                        locale.outINV_VENT_2013.nBase = 16
                End Select
            ' For E_2, positions 0–3 give qop and 4–6 give nBase 5, 8 and 16. E_2 is the only
            ' branch that uses nBase 5.
            Case clProgetto.E_CLASSIFICAZIONE.E_2
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        locale.outINV_VENT_2013.qop = 11
                    Case 1
                        locale.outINV_VENT_2013.qop = 11
                    Case 2
                        locale.outINV_VENT_2013.qop = 7
                    Case 3
                        locale.outINV_VENT_2013.qop = 10
                    Case 4
                        locale.outINV_VENT_2013.nBase = 5
                    Case 5
                        locale.outINV_VENT_2013.nBase = 8
                    Case 6
                        locale.outINV_VENT_2013.nBase = 16
                End Select
            ' For E_3, the first nine positions (0–8) all give qop, and only 9 and 10 give nBase 8
            ' and 16.
            Case clProgetto.E_CLASSIFICAZIONE.E_3
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        locale.outINV_VENT_2013.qop = 11
                    Case 1
                        locale.outINV_VENT_2013.qop = 11
                    Case 2
                        locale.outINV_VENT_2013.qop = 11
                    Case 3
                        locale.outINV_VENT_2013.qop = 11
                    Case 4
                        locale.outINV_VENT_2013.qop = 8.5
                    Case 5
                        locale.outINV_VENT_2013.qop = 8.5
                    Case 6
                        locale.outINV_VENT_2013.qop = 11
                    Case 7
                        locale.outINV_VENT_2013.qop = 11
                    Case 8
                        locale.outINV_VENT_2013.qop = 11
                    Case 9
                        locale.outINV_VENT_2013.nBase = 8
                    Case 10
                        locale.outINV_VENT_2013.nBase = 16
                End Select
            ' For E_4_1, nBase and qop are interleaved: positions 0, 3 and 4 give nBase, and 1 and
            ' 2 give qop 5.5.
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        locale.outINV_VENT_2013.nBase = 8
                    Case 1
                        locale.outINV_VENT_2013.qop = 5.5
                    Case 2
                        locale.outINV_VENT_2013.qop = 5.5
                    Case 3
                        locale.outINV_VENT_2013.nBase = 8
                    Case 4
                        locale.outINV_VENT_2013.nBase = 16
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                ' Libraries are one of the few cases that use qos (position 1, value 1.5). The
                ' other E_4_2 subclassification has no qos row, and any third subclassification
                ' leaves all zeros.
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Biblioteche Then
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            locale.outINV_VENT_2013.qop = 5.5
                        Case 1
                            locale.outINV_VENT_2013.qos = 1.5
                        Case 2
                            locale.outINV_VENT_2013.nBase = 8
                        Case 3
                            locale.outINV_VENT_2013.nBase = 16
                    End Select
                ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Luoghi_di_culto_mostre_musei Then
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            locale.outINV_VENT_2013.qop = 6
                        Case 1
                            locale.outINV_VENT_2013.qop = 6
                        Case 2
                            locale.outINV_VENT_2013.nBase = 8
                        Case 3
                            locale.outINV_VENT_2013.nBase = 16
                    End Select
                End If
            Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                ' E_4_3 has three subclassifications, each with its own list length: 5, 6 and 3
                ' positions. Any unmatched subclassification leaves all zeros.
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar Then
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            locale.outINV_VENT_2013.qop = 11
                        Case 1
                            locale.outINV_VENT_2013.qop = 6
                        Case 2
                            locale.outINV_VENT_2013.qop = 10
                        Case 3
                            locale.outINV_VENT_2013.nBase = 8
                        Case 4
                            locale.outINV_VENT_2013.nBase = 16
                    End Select
                ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti Then
                    ' Restaurants list the nBase pair 8 and 16 twice (positions 2–3 and 4–5), so
                    ' four room types share the same two air-change values.
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            locale.outINV_VENT_2013.qop = 10
                        Case 1
                            locale.outINV_VENT_2013.qop = 16.5
                        Case 2
                            locale.outINV_VENT_2013.nBase = 8
                        Case 3
                            locale.outINV_VENT_2013.nBase = 16
                        Case 4
                            locale.outINV_VENT_2013.nBase = 8
                        Case 5
                            locale.outINV_VENT_2013.nBase = 16
                    End Select

                ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche Then
                    Select Case locale.cmbTipologiaAmbiente
                        Case 0
                            locale.outINV_VENT_2013.qop = 16.5
                        Case 1
                            locale.outINV_VENT_2013.nBase = 8
                        Case 2
                            locale.outINV_VENT_2013.nBase = 16
                    End Select
                End If
            ' For E_5, positions 0–6 give qop values between 6.5 and 14. Position 2 with qop 14 is
            ' the highest value in this branch.
            Case clProgetto.E_CLASSIFICAZIONE.E_5
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        locale.outINV_VENT_2013.qop = 9
                    Case 1
                        locale.outINV_VENT_2013.qop = 6.5
                    Case 2
                        locale.outINV_VENT_2013.qop = 14
                    Case 3
                        locale.outINV_VENT_2013.qop = 11.5
                    Case 4
                        locale.outINV_VENT_2013.qop = 9
                    Case 5
                        locale.outINV_VENT_2013.qop = 9
                    Case 6
                        locale.outINV_VENT_2013.qop = 10
                    Case 7
                        locale.outINV_VENT_2013.nBase = 8
                    Case 8
                        locale.outINV_VENT_2013.nBase = 16
                End Select

            ' E_6_1 uses qos rather than qop for its first two positions (both 2.5). After
            ' Ventilazione_2013_PerLocale, a room here will usually have qop zero unless the user
            ' overrides it.
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        locale.outINV_VENT_2013.qos = 2.5
                    Case 1
                        locale.outINV_VENT_2013.qos = 2.5
                    Case 2
                        locale.outINV_VENT_2013.nBase = 8
                    Case 3
                        locale.outINV_VENT_2013.nBase = 16
                End Select

            Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        locale.outINV_VENT_2013.qop = 6.5
                    Case 1
                        locale.outINV_VENT_2013.qop = 6.5
                    Case 2
                        locale.outINV_VENT_2013.qop = 6.5
                    Case 3
                        locale.outINV_VENT_2013.nBase = 8
                    Case 4
                        locale.outINV_VENT_2013.nBase = 16
                End Select

            ' E_6_3 never sets qop or qos. Every listed position gives nBase, and two of them (0
            ' and 1) give 8.
            Case clProgetto.E_CLASSIFICAZIONE.E_6_3
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        locale.outINV_VENT_2013.nBase = 8
                    Case 1
                        locale.outINV_VENT_2013.nBase = 8
                    Case 2
                        locale.outINV_VENT_2013.nBase = 16
                End Select

            ' The E_7 list is not grouped: nBase appears at positions 5 and 6, then qop resumes at
            ' 7–11. A new room type added at the end of the combo must be added as Case 12 here
            ' and in the crowding table.
            Case clProgetto.E_CLASSIFICAZIONE.E_7
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        locale.outINV_VENT_2013.qop = 4
                    Case 1
                        locale.outINV_VENT_2013.qop = 5
                    Case 2
                        locale.outINV_VENT_2013.qop = 6
                    Case 3
                        locale.outINV_VENT_2013.qop = 7
                    Case 4
                        locale.outINV_VENT_2013.qop = 7
                    Case 5
                        locale.outINV_VENT_2013.nBase = 8
                    Case 6
                        locale.outINV_VENT_2013.nBase = 16
                    Case 7
                        locale.outINV_VENT_2013.qop = 6
                    Case 8
                        locale.outINV_VENT_2013.qop = 7
                    Case 9
                        locale.outINV_VENT_2013.qop = 7
                    Case 10
                        locale.outINV_VENT_2013.qop = 7
                    Case 11
                        locale.outINV_VENT_2013.qop = 6
                End Select

            ' E_8 behaves like the residential cases: a flat nBase of 0.5 for every room.
            Case clProgetto.E_CLASSIFICAZIONE.E_8
                locale.outINV_VENT_2013.nBase = 0.5
            ' Any other classification sets nothing, so all three outputs stay at the zero set
            ' above.
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Computes the zone-wide infiltration inputs once and returns a text block that lists them.
    ''' The values stay in the zone's outINV_VENT_2013, where Ventilazione_2013_PerLocale reads n50,
    ''' e and n_segnato for each room. That method must therefore run after this one, or it will use
    ''' stale or zero values.
    ''' </summary>
    Private Function Ventilazione_2017_Zona() As String
        On Error Resume Next

        Dim t As New Text.StringBuilder

        ' f and e are stored before n50 and n_segnato. Keep this order if a later step needs them,
        ' because errors are skipped silently and a wrong order would not show.
        outINV_VENT_2013.f = Ventilazione_2013_f()
        outINV_VENT_2013.e = Ventilazione_2013_e()


        outINV_VENT_2013.n50 = Ventilazione_2013_n50()
        outINV_VENT_2013.n_segnato = Ventilazione_2013_n_segnato()

        ' Each Double is converted to text implicitly because Option Strict is Off, so the report
        ' uses the current culture's number format.
        t.Append("f: ")
        t.AppendLine(outINV_VENT_2013.f)
        t.Append("e: ")
        t.AppendLine(outINV_VENT_2013.e)
        t.Append("n50: ")
        t.AppendLine(outINV_VENT_2013.n50)
        t.Append("n_segnato: ")
        t.AppendLine(outINV_VENT_2013.n_segnato)
        ' The empty line separates this block from the room blocks appended after it by the
        ' caller's report.
        t.AppendLine(String.Empty)

        Return t.ToString
    End Function

    ''' <summary>
    ''' Produces the full ventilation input set for one room and returns a text trace of it. The
    ''' steps run in a fixed order. First the volume-scaled flows are derived from the zone values,
    ''' then the table lookup fills qop/qos/nBase, then the crowding index is taken, then overrides
    ''' replace the table values, and last fve is set. The report lines are written after the
    ''' overrides, so they show the final values, not the table values.
    ''' </summary>
    Private Function Ventilazione_2013_PerLocale(ByRef locale As clLocale_11300, progettoCorrente As clProgetto, StoCalcolando_DIAGNOSI As Boolean, diagnosiConsip As Boolean, StoCalcolando_LOMBARDIA As Boolean) As String
        On Error Resume Next

        Dim t As New Text.StringBuilder

        t.Append("LOCALE: ")
        t.AppendLine(locale.Descrizione)

        ' c2 is only printed here. Nothing in this method uses it in a calculation.
        t.Append("c2: ")
        t.AppendLine(progettoCorrente.Ventilazione_2013_c2)

        ' The room's net volume is multiplied by the zone's n50 and e, then divided by 3600
        ' (seconds in an hour). For example, 60 × 3 × 0.07 / 3600 = 12.6 / 3600 ≈ 0.0035. A zero
        ' volume or zero zone value gives zero.
        locale.outINV_VENT_2013.q_primo_ve_x = locale.VolumeNetto * outINV_VENT_2013.n50 * outINV_VENT_2013.e / 3600
        ' This uses the same scaling with n_segnato instead of n50 × e. For example, 60 × 0.5 /
        ' 3600 ≈ 0.0083.
        locale.outINV_VENT_2013.qve0_segnato = locale.VolumeNetto * outINV_VENT_2013.n_segnato / 3600

        t.Append("q_primo_ve_x: ")
        t.AppendLine(locale.outINV_VENT_2013.q_primo_ve_x)
        t.Append("qve0_segnato: ")
        t.AppendLine(locale.outINV_VENT_2013.qve0_segnato)

        ' The lookup resets and refills qop, qos and nBase, so any value written to them before
        ' this call is lost. The overrides below must come after it.
        Ventilazione_2013_qop_qos_nBase_10339_1995(locale, diagnosiConsip)


        ' True AndAlso StoCalcolando_LOMBARDIA is simply the flag itself. When it is True the 2013
        ' crowding table is used, otherwise Ventilazione_2013_IndiceAffollamento_10339_1995.
        locale.outINV_VENT_2013.indiceAffollamento = Ventilazione_2013_IndiceAffollamento(locale, True AndAlso StoCalcolando_LOMBARDIA)

        ' In a diagnosis run, a negative user nBase works as a switch. Its absolute value becomes
        ' nBase and qop and qos are forced to zero, so -0.7 gives nBase 0.7. The crowding index
        ' keeps its table value here. The non-short-circuit And evaluates both sides, but that has
        ' no effect because both are plain reads.
        If StoCalcolando_DIAGNOSI And locale.nBase_UserInput < 0 Then
            locale.outINV_VENT_2013.nBase = Math.Abs(locale.nBase_UserInput)
            locale.outINV_VENT_2013.qop = 0
            locale.outINV_VENT_2013.qos = 0
        Else

            ' Outside that diagnosis case, imposed values replace all four table results together,
            ' including the crowding index, which is taken from ns_UserInput.
            If locale.boolImponiPortateAriaIndici Then

                t.AppendLine("-- Portate d'aria e indici imposti dall'utente --")

                locale.outINV_VENT_2013.qop = locale.qop_UserInput
                locale.outINV_VENT_2013.qos = locale.qos_UserInput
                locale.outINV_VENT_2013.nBase = locale.nBase_UserInput
                locale.outINV_VENT_2013.indiceAffollamento = locale.ns_UserInput
            End If

        End If

        t.Append("qop: ")
        t.AppendLine(locale.outINV_VENT_2013.qop)
        t.Append("qos: ")
        t.AppendLine(locale.outINV_VENT_2013.qos)
        t.Append("nBase: ")
        t.AppendLine(locale.outINV_VENT_2013.nBase)
        t.Append("Indice di affollamento: ")
        t.AppendLine(locale.outINV_VENT_2013.indiceAffollamento)

        ' This check does not depend on the diagnosis branch above. With imposed values the user's
        ' fve is used even when the negative-nBase path was taken; otherwise Ventilazione_2013_fve
        ' runs only after every override has been written.
        If locale.boolImponiPortateAriaIndici Then
            locale.outINV_VENT_2013.fve = locale.fve_t_k_UserInput
        Else
            locale.outINV_VENT_2013.fve = Ventilazione_2013_fve(locale)
        End If

        t.Append("fve: ")
        t.AppendLine(locale.outINV_VENT_2013.fve)

        t.AppendLine(String.Empty)

        Return t.ToString

    End Function


#End Region

#Region "DA COPIARE IN PARTIALE SOVRASCRIVENDO"
    ''' <summary>
    ''' Chooses the crowding-index table: the 2013 table when usa_2013 is True, otherwise
    ''' Ventilazione_2013_IndiceAffollamento_10339_1995. This is the only method shown without On
    ''' Error Resume Next, but the 2013 variant it calls swallows its own errors.
    ''' </summary>
    Public Function Ventilazione_2013_IndiceAffollamento(locale As clLocale_11300, ByVal usa_2013 As Boolean) As Double
        Return If(usa_2013, Ventilazione_2013_IndiceAffollamento_10339_2013(locale), Ventilazione_2013_IndiceAffollamento_10339_1995(locale))
    End Function

    ''' <summary>
    ''' Returns the 2013 crowding index for the room's classification and combo position, using the
    ''' same positions as the qop/qos/nBase table. The value is returned by assigning to the
    ''' function name. A combination with no row, or an error skipped by Resume Next, returns the
    ''' Double default 0.
    ''' </summary>
    Private Function Ventilazione_2013_IndiceAffollamento_10339_2013(locale As clLocale_11300) As Double
        On Error Resume Next

        Select Case Classificazione
            Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                ' For colleges and similar buildings, positions 2 and 3 return 0 explicitly, which
                ' is the same as the unmatched default. Any E_1_1 subclassification other than the
                ' two tested also returns 0.
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi Then
                    Select Case locale.cmbTipologiaAmbiente

                        Case 0
                            ' The Exit Function lines in some branches only leave early. Branches
                            ' without them reach End Select and return the same value, so removing
                            ' or adding them changes nothing.
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.6
                            Exit Function
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.1
                            Exit Function
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0
                            Exit Function
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0
                            Exit Function
                    End Select

                ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali Then
                    ' Residential E_1_1 and all of E_1_2 get a flat 0.04, whatever the room type.
                    Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.04
                End If
            Case clProgetto.E_CLASSIFICAZIONE.E_1_2
                Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.04
            ' For E_1_3, positions 4–7, the ones that take nBase in the other table, all return 1
            ' here.
            Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                Select Case locale.cmbTipologiaAmbiente

                    Case 0
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.2
                    Case 1
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.6
                    Case 2
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.6
                    Case 3
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.1
                    Case 4
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 5
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 6
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 7
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    ' The empty Case Else leaves the result at 0 for any combo position beyond the
                    ' list.
                    Case Else
                End Select

            ' For E_2, positions 4–6 pair with nBase 5, 8 and 16 in the other table and return 1
            ' here.
            Case clProgetto.E_CLASSIFICAZIONE.E_2
                Select Case locale.cmbTipologiaAmbiente

                    Case 0
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.1
                    Case 1
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.12
                    Case 2
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.4
                    Case 3
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.6
                    Case 4
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 5
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 6
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case Else
                End Select

            ' For E_3, the values run between 0.08 and 0.4 for the qop rows, and positions 9 and
            ' 10 return 1.
            Case clProgetto.E_CLASSIFICAZIONE.E_3
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.1
                    Case 1
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.1
                    Case 2
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.08
                    Case 3
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.08
                    Case 4
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.1
                    Case 5
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.4
                    Case 6
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.2
                    Case 7
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.1
                    Case 8
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.1
                    Case 9
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 10
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case Else
                End Select

            ' For E_4_1, position 0 has nBase 8 in the other table but returns 0.3 here. A row
            ' with nBase does not always return 1.
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.3
                    Case 1
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.7
                    Case 2
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.4
                    Case 3
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 4
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case Else
                End Select

            ' The E_4_2 subclassification lists have the same lengths as in the other table. Any
            ' other E_4_2 subclassification returns 0.
            Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Biblioteche Then
                    Select Case locale.cmbTipologiaAmbiente

                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.3
                            Exit Function
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.3
                            Exit Function
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                    End Select

                ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Luoghi_di_culto_mostre_musei Then
                    Select Case locale.cmbTipologiaAmbiente

                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.4
                            Exit Function
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.7
                            Exit Function
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                    End Select

                End If
            ' Bars return 0.8 for every qop row. Restaurants and dance halls differ per position,
            ' and an unmatched E_4_3 subclassification returns 0.
            Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar Then
                    Select Case locale.cmbTipologiaAmbiente

                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.8
                            Exit Function
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.8
                            Exit Function
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.8
                            Exit Function
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                        Case 4
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                    End Select

                ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti Then
                    Select Case locale.cmbTipologiaAmbiente

                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.6
                            Exit Function
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.7
                            Exit Function
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                        Case 3
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                        Case 4
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                        Case 5
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                    End Select

                ElseIf SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche Then
                    Select Case locale.cmbTipologiaAmbiente

                        Case 0
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.7
                            Exit Function
                        Case 1
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                        Case 2
                            Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                            Exit Function
                    End Select

                End If

            ' For E_5, every qop row returns 0.2 except position 5, which returns 0.1. Positions 7
            ' and 8 return 1.
            Case clProgetto.E_CLASSIFICAZIONE.E_5
                Select Case locale.cmbTipologiaAmbiente

                    Case 0
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.2
                    Case 1
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.2
                    Case 2
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.2
                    Case 3
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.2
                    Case 4
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.2
                    Case 5
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.1
                    Case 6
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.2
                    Case 7
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 8
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case Else
                End Select

            ' For E_6_1, position 0 returns 0.5 and position 1 returns 0.2, even though both have
            ' the same qos 2.5 in the other table.
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.5
                    Case 1
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.2
                    Case 2
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 3
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case Else
                End Select

            ' For E_6_2, position 0 returns 0.25, the only quarter value in these tables.
            Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.25
                    Case 1
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.7
                    Case 2
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.7
                    Case 3
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 4
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case Else
                End Select

            ' For E_6_3, position 0 returns 0.2 while positions 1 and 2 return 1, even though
            ' positions 0 and 1 both have nBase 8.
            Case clProgetto.E_CLASSIFICAZIONE.E_6_3
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.2
                    Case 1
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 2
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case Else
                End Select

            ' The E_7 values are not in order. Position 9 returns 1 although it takes qop 7 in the
            ' other table, and positions 7–11 must stay aligned with that table's Case 7–11.
            Case clProgetto.E_CLASSIFICAZIONE.E_7
                Select Case locale.cmbTipologiaAmbiente
                    Case 0
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.42
                    Case 1
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.52
                    Case 2
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.52
                    Case 3
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.51
                    Case 4
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.5
                    Case 5
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 6
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 7
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.3
                    Case 8
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.2
                    Case 9
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
                    Case 10
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.5
                    Case 11
                        Ventilazione_2013_IndiceAffollamento_10339_2013 = 0.7
                    Case Else
                End Select

            ' E_8 returns 1 for every room, with no check of the combo index.
            Case clProgetto.E_CLASSIFICAZIONE.E_8
                Ventilazione_2013_IndiceAffollamento_10339_2013 = 1
            ' Any classification not listed returns 0.
            Case Else

        End Select

    End Function

#End Region

End Class
End Namespace
