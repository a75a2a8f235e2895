' For one UI, one month and one service, splits the electricity produced by cogeneration into a
' part that covers the month's electrical demand and a surplus. It then turns both parts into
' non-renewable and renewable primary energy. The monthly arrays are picked from the UI by service
' and overwritten in place at index nMese. When AbilitaTXT is set, each step is traced to
' swrScrivi.
#Region "Imports"

Imports System.IO
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.UIClimatizzato
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.TimeMachine.StatoEdificio
Imports TERMOLOG.Strumenti.TimeMachine.GeneratoreCombustione
Imports TERMOLOG.Moduli.Servizi
Imports TERMOLOG.Calcolatore3
Imports TERMOLOG.Computi

#End Region

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "Private Sub"

    ''' <summary>
    ''' The monthly arrays must already hold Qel_CG_out and the Phv electricity terms for nMese,
    ''' because this method only reads them. swrScrivi is written only when AbilitaTXT is set.
    ''' </summary>
    Private Sub Epix5_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(ByVal UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, ByVal nMese As Integer, ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO, ByVal swrScrivi As StreamWriter)

        ' Any runtime error skips the failing statement and execution continues. An unmatched
        ' service leaves both result objects Nothing, so each later access fails silently and
        ' nothing is written.
        On Error Resume Next

        ' Each of these holds the output set of the chosen service, so every later assignment
        ' writes into the UI's own monthly arrays.
        Dim risultatiCG As TERMOLOG.Archivi.Edificio.clUI_OUTPUT_CG_PerServizio = Nothing
        Dim risultatiPhv As TERMOLOG.Archivi.Edificio.clUI_OUTPUT_Phv_PerServizio = Nothing

        Select Case singoloServizio
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H

                risultatiCG = UI.outCG_H_2013
                risultatiPhv = UI.outPhv_H_2013
                If AbilitaTXT Then swrScrivi.WriteLine("== H ==")

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W

                risultatiCG = UI.outCG_W_2013
                risultatiPhv = UI.outPhv_W_2013
                If AbilitaTXT Then swrScrivi.WriteLine("== W ==")

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C

                risultatiCG = UI.outCG_C_2013
                risultatiPhv = UI.outPhv_C_2013
                If AbilitaTXT Then swrScrivi.WriteLine("== C ==")

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L

                risultatiCG = UI.outCG_L_2013
                risultatiPhv = UI.outPhv_L_2013
                If AbilitaTXT Then swrScrivi.WriteLine("== L ==")

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V

                risultatiCG = UI.outCG_V_2013
                risultatiPhv = UI.outPhv_V_2013
                If AbilitaTXT Then swrScrivi.WriteLine("== V ==")

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                risultatiCG = UI.outCG_T_2013
                risultatiPhv = UI.outPhv_T_2013
                If AbilitaTXT Then swrScrivi.WriteLine("== T ==")

        End Select


        ' nMese is a zero-based month index, so one is added for MonthName, which expects 1 to 12.
        ' The demand stored in Qel_AlLordo_CG is the Phv net electricity plus the Phv
        ' only-electric gross term.
        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1, False))
        'Calcolo quale sia l'energia elettrica disponibile per il mese di calcolo
        '***************************************
        risultatiCG.Qel_AlLordo_CG(nMese) = risultatiPhv.Qel_AlNetto_Phv(nMese) + risultatiPhv.Qel_AlLordo_Phv_SoloElettrico(nMese)
        If AbilitaTXT Then swrScrivi.WriteLine("Qel_AlLordo_CG: " & risultatiCG.Qel_AlLordo_CG(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qel_CG_out: " & risultatiCG.Qel_CG_out(nMese))

        'Se la richiesta elettrica è nulla, allora tutta l'energia prodotta è un'eccedenza
        '***************************************
        If risultatiCG.Qel_AlLordo_CG(nMese) > 0 Then

            'Se c'è ancora energia, allora calcolo ciò che mi serve per coprire la domanda elettrica
            '***************************************
            risultatiCG.Qel_ScopertoDaCG(nMese) = (risultatiCG.Qel_AlLordo_CG(nMese) - risultatiCG.Qel_CG_out(nMese))

            'Se l'energia prodotta è minore, allora la richiesta è solo parzialmente coperta
            '***************************************
            If risultatiCG.Qel_ScopertoDaCG(nMese) > 0 Then

                ' Partial coverage, for example demand 100 and production 60: the uncovered part
                ' is 40 and all 60 produced counts as covered.
                risultatiCG.Qel_CopertoDaCG(nMese) = risultatiCG.Qel_CG_out(nMese)

                If AbilitaTXT Then swrScrivi.WriteLine("La Cogenerazione non copre tutto l'elettrico.")
                If AbilitaTXT Then swrScrivi.WriteLine("Qel rimane scoperto di " & risultatiCG.Qel_ScopertoDaCG(nMese) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("La Cogenerazione copre: " & risultatiCG.Qel_CopertoDaCG(nMese) & ".")

            Else

                'Se tutto il richiesto è coperto, allora è scoperto 0 e ho un'eccedenza
                '***************************************
                risultatiCG.Qel_EccedenzaDaCG(nMese) = Math.Abs(risultatiCG.Qel_ScopertoDaCG(nMese))
                ' Full coverage, for example demand 50 and production 80: the uncovered value is
                ' -30, so the surplus is 30 and only the demand of 50 counts as covered.
                risultatiCG.Qel_CopertoDaCG(nMese) = risultatiCG.Qel_AlLordo_CG(nMese)

                If AbilitaTXT Then swrScrivi.WriteLine("La Cogenerazione copre tutto l'elettrico.")
                If AbilitaTXT Then swrScrivi.WriteLine("La Cogenerazione copre: " & risultatiCG.Qel_CopertoDaCG(nMese) & ".")
                If AbilitaTXT Then swrScrivi.WriteLine("Ho un'eccedenza di: " & risultatiCG.Qel_EccedenzaDaCG(nMese) & ".")

            End If

        Else

            'e tutta il prodotto è un'eccedenza
            '***************************************
            risultatiCG.Qel_EccedenzaDaCG(nMese) = risultatiCG.Qel_CG_out(nMese)

            ' With zero or negative demand, all the production becomes surplus, and the covered
            ' and uncovered values are not assigned in this branch.
            If AbilitaTXT Then swrScrivi.WriteLine("La richiesta elettrica è nulla.")
            If AbilitaTXT Then swrScrivi.WriteLine("Ho un'eccedenza di: " & risultatiCG.Qel_EccedenzaDaCG(nMese))

        End If
        If AbilitaTXT Then swrScrivi.WriteLine("")

        'L'energia elettrica netta è la quota che sarà effettivamente utilizzata per il servizio di climatizzazione
        risultatiCG.Qel_AlNetto_CG(nMese) = risultatiCG.Qel_AlLordo_CG(nMese) - risultatiCG.Qel_CopertoDaCG(nMese)
        ' The net value equals the uncovered demand. In the partial case, 100 minus 60 gives 40.
        ' In the full-coverage case, 50 minus 50 gives 0.
        If AbilitaTXT Then swrScrivi.WriteLine("Qel_AlNetto_CG: " & risultatiCG.Qel_AlNetto_CG(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("")


        'Calcolo del relativo sull'eccedenza, coperto e scoperto (per mese)
        If AbilitaTXT Then swrScrivi.WriteLine("-Calcolo relativi primari-")
        If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaCG: " & risultatiCG.Qel_EccedenzaDaCG(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_El_CG_Exp: " & progettoCorrente.fpnren_El_Coge_Exp)
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_El_CG_Exp: " & progettoCorrente.fpren_El_Coge_Exp)
        ' Surplus is weighted with the project's exported-cogeneration factors, giving the
        ' non-renewable and renewable primary energy it accounts for.
        risultatiCG.Qel_EccedenzaDaCG_Primario_nren(nMese) = risultatiCG.Qel_EccedenzaDaCG(nMese) * progettoCorrente.fpnren_El_Coge_Exp
        risultatiCG.Qel_EccedenzaDaCG_Primario_ren(nMese) = risultatiCG.Qel_EccedenzaDaCG(nMese) * progettoCorrente.fpren_El_Coge_Exp
        If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaCG_Primario_nren: " & risultatiCG.Qel_EccedenzaDaCG_Primario_nren(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaCG_Primario_ren: " & risultatiCG.Qel_EccedenzaDaCG_Primario_ren(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("")


        ' The negative uncovered value has already been used to get the surplus, so it is clamped
        ' to zero. In the example, -30 becomes 0.
        If risultatiCG.Qel_ScopertoDaCG(nMese) < 0 Then risultatiCG.Qel_ScopertoDaCG(nMese) = 0
        If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaCG: " & risultatiCG.Qel_CopertoDaCG(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_EnEl_Off: " & progettoCorrente.fpnren_EnEl_Off)
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_EnEl_Off: " & progettoCorrente.fpren_EnEl_Off)
        ' The covered electricity is weighted with the project's EnEl_Off factors, giving its
        ' non-renewable and renewable primary equivalents.
        risultatiCG.Qel_CopertoDaCG_OSEl_Primario_nren(nMese) = risultatiCG.Qel_CopertoDaCG(nMese) * progettoCorrente.fpnren_EnEl_Off
        risultatiCG.Qel_CopertoDaCG_OSEl_Primario_ren(nMese) = risultatiCG.Qel_CopertoDaCG(nMese) * progettoCorrente.fpren_EnEl_Off
        If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaCG_OSEl_Primario_nren: " & risultatiCG.Qel_CopertoDaCG_OSEl_Primario_nren(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaCG_OSEl_Primario_ren: " & risultatiCG.Qel_CopertoDaCG_OSEl_Primario_ren(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' The OSSol primary terms for the covered part are always set to zero for this month,
        ' whatever the branch.
        risultatiCG.Qel_CopertoDaCG_OSSol_Primario_nren(nMese) = 0
        risultatiCG.Qel_CopertoDaCG_OSSol_Primario_ren(nMese) = 0

    End Sub

#End Region


End Class
