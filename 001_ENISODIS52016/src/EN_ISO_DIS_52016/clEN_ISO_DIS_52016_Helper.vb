' Builds calculation records of type clEN_ISO_DIS_52016_Structure from archive elements: windows,
' layered opaque elements and precalculated opaque elements. Each factory copies identity, area,
' transmittance, capacity and surface coefficients from the source element. It then derives tilt,
' subtype, class and orientation from enum and string codes, sets the sky factor, calls Calcola on
' the new record and returns it. Three factories choose the sky factor from two flags on the
' global ClGlobal.prog, so that object must be set up before they run. For ceilings,
' modelloOpaca_AN also rebuilds the node lists from the material layers after Calcola.
Imports System.Math
Namespace EN_ISO_DIS_52016
    <Serializable> _
    Public Class clEN_ISO_DIS_52016_Helper

        ''' <summary>
        ''' Windows are always vertical, class F, with zero areal capacity and zero opaque
        ''' absorptance; solar gain comes only through gw_eli.
        ''' </summary>
        Public Shared Function modelloSerramento(ByVal finestra As TERMOLOG.Archivi.Elementi.Finestra, ByVal Area As Double, ByVal orientamento As String, Optional ByVal appendiceNaevlarix As Boolean = False) As clEN_ISO_DIS_52016_Structure

            Dim t As New clEN_ISO_DIS_52016_Structure

            t.Id = finestra.Id
            ' Both flags are inverted: the element counts as screened unless it is marked as
            ' having no movable screening, and as darkened unless it is marked as having no
            ' shutters.
            t.Schermata = Not finestra.boolNessunaSchermaturaMobile
            t.Oscurata = Not finestra.SenzaTapparelle
            ' DeltaR is taken from the element only when shutters are present, so an unshuttered
            ' window never carries an extra resistance.
            If t.Oscurata Then
                t.DeltaR = finestra.DR
            Else
                t.DeltaR = 0
            End If

            t.tilt = E_TILT.V
            t.Subtype = E_SUBTYPE.W

            t.Name = finestra.Nome
            t.Aeli = Area
            t.Ueli_inp = finestra.Uw
            t.km_eli = 0
            t.asol_eli = 0
            t.gw_eli = finestra.primoCoeffTrasmSolare.g_gl_n

            t.hre_eli = finestra.hre
            t.hri_eli = finestra.hri
            t.hci_eli = finestra.hci
            t.hce_eli = finestra.hce

            t.Class = E_CLASS.F

            ' The tilt must already be set here, because the fallback value and settaFsky both
            ' read it.
            If ClGlobal.prog.fskyNaevlarixAbilitato AndAlso ClGlobal.prog.appendiceNaevlarix Then
                t.Fsk_eli = settaFsky(t, ClGlobal.prog.appendiceNaevlarix)
            Else
                t.Fsk_eli = IIf(t.tilt = E_TILT.V, 0.5, 1.0)
            End If

            t.q_vetro = finestra.DammiFattoreCorrettivo_Q()

            t.p_vetro = Convert.ToSingle(finestra.P_Vetro)
            Dim q_ombra As Double = finestra.DammiFattoreCorrettivo_Q

            ' NE/NW fold into N and SE/SW into S. Unlike the opaque factories there is no Case
            ' Else, so a horizontal or unknown code leaves V_main_orientation at the value the
            ' structure starts with.
            Select Case orientamento
                Case "N", "NE", "NW"
                    t.V_main_orientation = E_ORIENTATION.N
                Case "S", "SE", "SW"
                    t.V_main_orientation = E_ORIENTATION.S
                Case "W"
                    t.V_main_orientation = E_ORIENTATION.W
                Case "E"
                    t.V_main_orientation = E_ORIENTATION.E
            End Select


            t.Calcola()

            Return t
        End Function

        ''' <summary>
        ''' Same mapping as modelloOpaca, except that elements facing ground become subtype GR and
        ''' ceilings get a node chain rebuilt from their material layers.
        ''' </summary>
        Public Shared Function modelloOpaca_AN(ByVal opaca As TERMOLOG.Archivi.Elementi.Opaca, ByVal Area As Double, ByVal lambda_g As Double, ByVal Rhoc As Double, ByVal orientamento As String, Optional ByVal PosIsolante As TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE = TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Non_disponibile) As clEN_ISO_DIS_52016_Structure

            Dim t As New clEN_ISO_DIS_52016_Structure

            t.Id = opaca.Id

            ' Only horizontal and inclined ceilings become tilt H. Every other type, including
            ' floors and plain ceilings, is treated as vertical.
            Select Case opaca.TipoOpaca
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Parete
                    t.tilt = E_TILT.V
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.SoffittoOrizzontale
                    t.tilt = E_TILT.H
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Soffitto
                    t.tilt = E_TILT.V
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.SoffittoInclinato
                    t.tilt = E_TILT.H
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Pavimento
                    t.tilt = E_TILT.V
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Chiusura_Trasparente
                    t.tilt = E_TILT.V
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Porta
                    t.tilt = E_TILT.V
                Case Else
                    t.tilt = E_TILT.V
            End Select

            If opaca.DisperdeVerso = "Terreno" Then
                t.Subtype = E_SUBTYPE.GR
            Else
                t.Subtype = E_SUBTYPE.OP
            End If

            t.Name = opaca.Nome
            t.Aeli = Area
            t.Ueli_inp = opaca.USenzah
            ' The archive value is scaled by 1000 before it is stored.
            t.km_eli = opaca.CapacitàTermicaAreica * 1000

            ' Only elements facing the outside get absorptance 0.8; the rest keep the structure's
            ' starting value.
            If opaca.DisperdeVerso = "Esterno" Then
                t.asol_eli = 0.8
            End If
            t.gw_eli = 0
            t.hre_eli = opaca.hre
            t.hri_eli = opaca.hri
            t.hci_eli = opaca.hci
            t.hce_eli = opaca.hce

            Dim totspes As Double, spessoreIsolante As Double
            ' totspes and spessoreIsolante are passed in so the call can fill them; the Intermedio
            ' case below compares them.
            Dim PosizIsolante = opaca.PosizioneIsolante(0.07, totspes, spessoreIsolante)

            ' A caller-supplied insulation position overrides the detected one unless it is
            ' Non_disponibile.
            If PosIsolante = TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Non_disponibile Then
                ' nulla
            Else
                PosizIsolante = PosIsolante
            End If
            Select Case PosizIsolante
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Cappotto 'Cappotto
                    t.Class = E_CLASS.E
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Nessuno 'Nessuno
                    t.Class = E_CLASS.I
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Intermedio 'Intermedio
                    ' Intermediate insulation counts as distributed (D) when the total thickness
                    ' exceeds the insulation thickness, otherwise as IE.
                    If totspes > spessoreIsolante Then
                        t.Class = E_CLASS.D
                    Else
                        t.Class = E_CLASS.IE
                    End If
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Non_disponibile 'Ignoto
                    t.Class = E_CLASS.D
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Distribuito
                    t.Class = E_CLASS.D 'Distribuito
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Monolitico_CamereAria
                    t.Class = E_CLASS.M 'Monolitico o a camere d'aria
            End Select
            If ClGlobal.prog.fskyNaevlarixAbilitato AndAlso ClGlobal.prog.appendiceNaevlarix Then
                t.Fsk_eli = settaFsky(t, ClGlobal.prog.appendiceNaevlarix)
            Else
                t.Fsk_eli = IIf(t.tilt = E_TILT.V, 0.5, 1.0)
            End If
            Dim tiltcorrente As Integer

            Select Case orientamento
                Case "N", "NE", "NW"
                    t.V_main_orientation = E_ORIENTATION.N
                Case "S", "SE", "SW"
                    t.V_main_orientation = E_ORIENTATION.S
                Case "W"
                    t.V_main_orientation = E_ORIENTATION.W
                Case "E"
                    t.V_main_orientation = E_ORIENTATION.E
                Case Else
                    t.V_main_orientation = E_ORIENTATION.H

            End Select
            t.SchemaUtente = opaca.SchemaUtente
            ' With a user scheme, five node capacities and four link conductances are copied in
            ' before Calcola, matching a five-node chain.
            If t.SchemaUtente Then
                t.kpli_1_eli = opaca.Keli1
                t.kpli_2_eli = opaca.Keli2
                t.kpli_3_eli = opaca.Keli3
                t.kpli_4_eli = opaca.Keli4
                t.kpli_5_eli = opaca.Keli5

                t.hpli_1_eli = opaca.Heli1
                t.hpli_2_eli = opaca.Heli2
                t.hpli_3_eli = opaca.Heli3
                t.hpli_4_eli = opaca.Heli4
            End If
            tiltcorrente = 0
            ' For ceilings, the lists Calcola fills are cleared and rebuilt below, so the
            ' layer-based chain is what the caller receives.
            t.Calcola(lambda_g, Rhoc, -1)

            '* aggiunto il 20100701 ( dopo la distribuzione del prgramma par4.0a e par4.1b )

            If opaca.TipoOpaca = TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Soffitto Or opaca.TipoOpaca = TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.SoffittoInclinato Then
                t.kpli_list_eli.Clear()
                t.hpli_list_eli.Clear()
                t.asol_pli_list_eli.Clear()

                ' The element is reloaded by Id from ClGlobal.File_DB to get its materials. The
                ' count written to Pln here is overwritten once the lists are built.
                Dim tmp_opaca As New TERMOLOG.Archivi.Elementi.Opaca
                tmp_opaca.RetrieveFromId(ClGlobal.File_DB, opaca.Id, False, Nothing)

                t.Pln = tmp_opaca.Materiali.Count

                Dim numstrati_opaco As Integer = 0
                Dim sommatoria_spessenti_rin_prec As Double = 0
                ' Holds the sub-layer count of the previous solid layer. Starting at 1 with an
                ' accumulated resistance of 0 makes the first conductance span only half of the
                ' first sub-layer.
                Dim resistenza_superf_interna As Integer = 1
                ' The chain starts with a node of zero capacity and zero absorptance before the
                ' first layer.
                t.kpli_list_eli.Add(0)
                t.asol_pli_list_eli.Add(0)

                For Each materiale_corrente As TERMOLOG.Archivi.Elementi.Materiale In tmp_opaca.Materiali

                    ' Air cavities add no node; their resistance is carried into the next conductance.
                    If materiale_corrente.Tipo = TERMOLOG.Archivi.Tabelle.Materiale.eTipo.Camera_aria Then
                        sommatoria_spessenti_rin_prec += 2 * resistenza_superf_interna * materiale_corrente.R
                        numstrati_opaco += 1
                        tiltcorrente += 1
                    Else
                        ' Lambda·3600/(ρ·c·1000·d²), with thickness in millimetres and c scaled by
                        ' 1000, gives a dimensionless ratio over one hour for the layer.
                        Dim k_espon As Double = materiale_corrente.Lambda * 3600 / (materiale_corrente.Ro * materiale_corrente.Capacita * 1000 * Math.Pow(materiale_corrente.Spessore / 1000, 2))
                        ' Splits a layer into n sub-layers: round(max(1, √(0.5/k + 1 − 1e-6))).
                        ' Example: k = 0.125 gives √5 ≈ 2.24, so n = 2; for k ≥ 0.5 the root is
                        ' below √2 and rounds to 1.
                        Dim num_interpolaz As Double = Math.Round(Math.Max(1, Math.Sqrt(0.5 / k_espon + 1 - 0.000001)), 0)

                        For interp_i As Integer = 0 To num_interpolaz - 1
                            t.kpli_list_eli.Add(materiale_corrente.Capacita * materiale_corrente.Ro * (materiale_corrente.Spessore / num_interpolaz))
                            ' Each link spans half of the previous sub-layer, plus any cavity, and
                            ' half of the current one. Example: one layer with R = 0.2 and n = 2
                            ' gives links 1/0.05 = 20 and 1/(0.05 + 0.05) = 10, then the closing
                            ' link 20.
                            t.hpli_list_eli.Add(1 / (sommatoria_spessenti_rin_prec / resistenza_superf_interna / 2 + materiale_corrente.R / num_interpolaz / 2))
                            t.asol_pli_list_eli.Add(0)
                            ' After the first sub-layer this makes the next link use R/n/2, the
                            ' half-resistance of the current layer's sub-layer.
                            sommatoria_spessenti_rin_prec = materiale_corrente.R
                            resistenza_superf_interna = num_interpolaz
                        Next
                        numstrati_opaco += 1
                        tiltcorrente += 1
                    End If
                Next
                ' Closes the chain with a zero-capacity node that spans half of the last
                ' sub-layer. This last node carries the element absorptance. With no materials the
                ' accumulated resistance is 0, so this link becomes 1/0, which is infinity for a
                ' Double.
                t.kpli_list_eli.Add(0)
                t.hpli_list_eli.Add(1 / (sommatoria_spessenti_rin_prec / resistenza_superf_interna / 2))
                t.asol_pli_list_eli.Add(t.asol_eli)

                ' The node count equals the number of absorptance entries: 2 plus the total number
                ' of sub-layers. There is always one fewer link than nodes.
                t.Pln = t.asol_pli_list_eli.Count()

            End If
            Return t
        End Function

        ''' <summary>
        ''' Elements not facing the outside are modelled as bordering an unheated zone, whose factor
        ''' is chosen from the localenonrisc label. The sky factor is always the tilt-based default
        ''' here, whatever the global flags say.
        ''' </summary>
        Public Shared Function modelloOpaca(ByVal opaca As TERMOLOG.Archivi.Elementi.Opaca, ByVal Area As Double, ByVal lambda_g As Double, ByVal Rhoc As Double, ByVal orientamento As String, Optional ByVal PosIsolante As TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE = TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Non_disponibile, Optional ByVal localenonrisc As String = "") As clEN_ISO_DIS_52016_Structure

            Dim t As New clEN_ISO_DIS_52016_Structure

            t.Id = opaca.Id

            Select Case opaca.TipoOpaca
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Parete
                    t.tilt = E_TILT.V
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.SoffittoOrizzontale
                    t.tilt = E_TILT.H
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Soffitto
                    t.tilt = E_TILT.V
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.SoffittoInclinato
                    t.tilt = E_TILT.H
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Pavimento
                    t.tilt = E_TILT.V
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Chiusura_Trasparente
                    t.tilt = E_TILT.V
                Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Porta
                    t.tilt = E_TILT.V
                Case Else
                    t.tilt = E_TILT.V
            End Select

            If opaca.DisperdeVerso = "Esterno" Then
                t.Subtype = E_SUBTYPE.OP
            Else
                t.Subtype = E_SUBTYPE.ZTU
                t.ZTU = New clEN_ISO_DIS_52016_ZTU
                ' The label is matched in lower case. A label outside the list, including the
                ' empty default, leaves btrx at the value the new ZTU object starts with, while
                ' fztc is always 1.
                Select Case localenonrisc.ToLower
                    Case "altro impianto"
                        t.ZTU.btrx = 0
                    Case "terreno"
                        t.ZTU.btrx = 0.45
                    Case "locale interno"
                        t.ZTU.btrx = 0
                    Case "vano scala"
                        t.ZTU.btrx = 0.4
                    Case "cantina-garage"
                        t.ZTU.btrx = 0.4
                    Case "sottotetto"
                        t.ZTU.btrx = 0.9
                    Case "altro non riscaldato"
                        t.ZTU.btrx = 0.8
                End Select
                t.ZTU.fztc = 1

            End If

            t.Name = opaca.Nome
            t.Aeli = Area
            t.Ueli_inp = opaca.USenzah
            t.km_eli = opaca.CapacitàTermicaAreica * 1000

            If opaca.DisperdeVerso = "Esterno" Then
                t.asol_eli = 0.8
            End If
            t.gw_eli = 0
            t.hre_eli = opaca.hre
            t.hri_eli = opaca.hri
            t.hci_eli = opaca.hci
            t.hce_eli = opaca.hce

            Dim totspes As Double, spessoreIsolante As Double
            Dim PosizIsolante = opaca.PosizioneIsolante(0.07, totspes, spessoreIsolante)

            If PosIsolante = TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Non_disponibile Then
                ' nulla
            Else
                PosizIsolante = PosIsolante
            End If
            Select Case PosizIsolante
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Cappotto 'Cappotto
                    t.Class = E_CLASS.E
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Nessuno 'Nessuno
                    t.Class = E_CLASS.I
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Intermedio 'Intermedio
                    If totspes > spessoreIsolante Then
                        t.Class = E_CLASS.D
                    Else
                        t.Class = E_CLASS.IE
                    End If
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Non_disponibile 'Ignoto
                    t.Class = E_CLASS.D
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Distribuito
                    t.Class = E_CLASS.D 'Distribuito
                Case TERMOLOG.Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Monolitico_CamereAria
                    t.Class = E_CLASS.M 'Monolitico o a camere d'aria
            End Select

            ' 0.5 for vertical and 1.0 for horizontal, matching settaFsky for β = π/2 and β = 0.
            t.Fsk_eli = IIf(t.tilt = E_TILT.V, 0.5, 1.0)

            Select Case orientamento
                Case "N", "NE", "NW"
                    t.V_main_orientation = E_ORIENTATION.N
                Case "S", "SE", "SW"
                    t.V_main_orientation = E_ORIENTATION.S
                Case "W"
                    t.V_main_orientation = E_ORIENTATION.W
                Case "E"
                    t.V_main_orientation = E_ORIENTATION.E
                Case Else
                    t.V_main_orientation = E_ORIENTATION.H
            End Select
            t.SchemaUtente = opaca.SchemaUtente
            If t.SchemaUtente Then
                t.kpli_1_eli = opaca.Keli1
                t.kpli_2_eli = opaca.Keli2
                t.kpli_3_eli = opaca.Keli3
                t.kpli_4_eli = opaca.Keli4
                t.kpli_5_eli = opaca.Keli5

                t.hpli_1_eli = opaca.Heli1
                t.hpli_2_eli = opaca.Heli2
                t.hpli_3_eli = opaca.Heli3
                t.hpli_4_eli = opaca.Heli4
            End If


            t.Calcola(lambda_g, Rhoc, -1)

            Return t
        End Function
        ''' <summary>
        ''' Works like the opaque factories but takes the class directly from the element's stored
        ''' class instead of detecting the insulation position.
        ''' </summary>
        Public Shared Function modelloPrecalcolata(ByVal opaca As TERMOLOG.Archivi.Elementi.Precalcolata, ByVal Area As Double, ByVal lambda_g As Double, ByVal Rhoc As Double, ByVal orientamento As String) As clEN_ISO_DIS_52016_Structure

            Dim t As New clEN_ISO_DIS_52016_Structure

            t.Id = opaca.Id

            Select Case opaca.Tipo
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Parete
                    t.tilt = E_TILT.V
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SoffittoOrizzontale
                    t.tilt = E_TILT.H
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Soffitto
                    t.tilt = E_TILT.V
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SoffittoInclinato
                    t.tilt = E_TILT.H
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                    t.tilt = E_TILT.V
                ' Here, unlike in the opaque factories, a transparent closure is treated as
                ' horizontal.
                Case TERMOLOG.Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Chiusura_Trasparente
                    t.tilt = E_TILT.H
                Case Else
                    t.tilt = E_TILT.V
            End Select

            If opaca.DisperdeVerso = "Terreno" Then
                t.Subtype = E_SUBTYPE.GR
            Else
                t.Subtype = E_SUBTYPE.OP
            End If


            t.Name = opaca.Nome
            t.Aeli = Area
            t.Ueli_inp = opaca.U
            t.km_eli = opaca.Capacita * 1000

            If opaca.DisperdeVerso = "Esterno" Then
                t.asol_eli = 0.8
            End If
            t.gw_eli = 0
            t.hre_eli = opaca.hre
            t.hri_eli = opaca.hri
            t.hci_eli = opaca.hci
            t.hce_eli = opaca.hce

            ' Stored classes other than the five listed leave Class at the structure's starting
            ' value.
            Select Case opaca.Classe
                Case TERMOLOG.Archivi.Elementi.Base.E_CLASS2.Nessuno
                    t.Class = E_CLASS.I 'Nessuno
                Case TERMOLOG.Archivi.Elementi.Base.E_CLASS2.Distribuito
                    t.Class = E_CLASS.D 'Distribuito
                Case TERMOLOG.Archivi.Elementi.Base.E_CLASS2.Cappotto
                    t.Class = E_CLASS.E 'Cappotto
                Case TERMOLOG.Archivi.Elementi.Base.E_CLASS2.Intermedio
                    t.Class = E_CLASS.IE 'Intermedio
                Case TERMOLOG.Archivi.Elementi.Base.E_CLASS2.Monolitico
                    t.Class = E_CLASS.M 'Monolitico o a camere d'aria
            End Select

            ' Only this factory checks that ClGlobal.prog exists before reading its flags; if it
            ' is Nothing, the tilt default is used.
            If ClGlobal.prog IsNot Nothing AndAlso ClGlobal.prog.fskyNaevlarixAbilitato AndAlso ClGlobal.prog.appendiceNaevlarix Then
                t.Fsk_eli = settaFsky(t, ClGlobal.prog.appendiceNaevlarix)
            Else
                t.Fsk_eli = IIf(t.tilt = E_TILT.V, 0.5, 1.0)
            End If

            Select Case orientamento
                Case "N", "NE", "NW"
                    t.V_main_orientation = E_ORIENTATION.N
                Case "S", "SE", "SW"
                    t.V_main_orientation = E_ORIENTATION.S
                Case "W"
                    t.V_main_orientation = E_ORIENTATION.W
                Case "E"
                    t.V_main_orientation = E_ORIENTATION.E
                Case Else
                    t.V_main_orientation = E_ORIENTATION.H
            End Select
            t.SchemaUtente = opaca.SchemaUtente
            If t.SchemaUtente Then
                t.kpli_1_eli = opaca.Keli1
                t.kpli_2_eli = opaca.Keli2
                t.kpli_3_eli = opaca.Keli3
                t.kpli_4_eli = opaca.Keli4
                t.kpli_5_eli = opaca.Keli5

                t.hpli_1_eli = opaca.Heli1
                t.hpli_2_eli = opaca.Heli2
                t.hpli_3_eli = opaca.Heli3
                t.hpli_4_eli = opaca.Heli4
            End If

            t.Calcola(lambda_g, Rhoc, -1)

            Return t
        End Function

        ''' <summary>
        ''' With the flag set, it returns the view factor to the sky (1 + cos β)/2, with β in
        ''' radians: β = 0 gives 1 and β = π/2 gives 0.5. The callers here only call it when the
        ''' flag is true, so they never reach the tilt-based branch.
        ''' </summary>
        Private Shared Function settaFsky(elem As clEN_ISO_DIS_52016_Structure, appendiceNaevlarix As Boolean) As Double
            If appendiceNaevlarix Then
                Return (1 + Math.Cos(elem.Beta)) / 2
            Else
                Return IIf(elem.tilt = E_TILT.V, 0.5, 1.0)
            End If
        End Function

    End Class


End Namespace
