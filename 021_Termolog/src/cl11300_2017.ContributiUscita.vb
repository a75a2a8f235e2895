Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports System.Object


Partial Public Class cl11300_2017
    Inherits cl11300


    '5.8.1.4
    Private Sub Epix5_H_Contributi_Uscita_Generazione_SistemiImpiantistici()
        'Qgn_out = Qs_in - Q_sol_out - Q_sol_st_TOT
        'è rilevato dal Qs_in calcolato nella fase di accumulo/generazione

        'Set the next statement to execute
        On Error Resume Next
        ' Under On Error Resume Next a failing statement is skipped and the loop goes on, so one
        ' faulty system or month does not stop the remaining ones or the log write.
        AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_con14)

        'W è fatto in contemporanea a thH in quanto slega dal calcolo sui mesi e anticipa l'inizio al clcolo dei volumi di accumula delle diverse Centrali
        Dim sb As New System.Text.StringBuilder()
        'ATTENZIONE!!!!!!! DA RISOLVERE ESTERNAMENTE!!!!!!!!
        Dim bacs As Single = 1.0!

        ' The BACS correction is read only in CERTIFICAZIONE and only when the building has BACS
        ' systems. In every other case bacs keeps its initial 1.
        If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE AndAlso
                Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
            'Correzione per sistemi BACS installati, solo nel caso di CERTIFICAZIONE
            'nel caso di progettazione l'inserimento di sistemi BACS va effettuato manualmente
            'Definita in base ai risultati dell'APPENDICE E
            'Tabella E.11 - Fattori fbacs,th *** Fattore di correzione dei sistemi di regolazione dei sottosistemi di emissione ***
            'Tabella E.12 - Fattori fbacs,w  *** Fattore di correzione dei sistemi di regolazione dei sottosistemi di distribuzione ***
            'Tabella E.13 - Fattori fbacs,C  *** Fattore di correzione dei sistemi di regolazione dei sottosistemi di emissione ***
            Dim Classificazione As clProgetto.E_CLASSIFICAZIONE = progettoCorrente.Classificazione
            bacs = progettoCorrente.BACS.Output.FTermico(TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H, Classificazione)

            sb.AppendLine("Correzione per sistemi BACS installati")
            sb.Append("- Destinazione prevalente: ")
            sb.AppendLine(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(Classificazione))
            sb.Append("- fbacs,th: ")
            sb.AppendLine(bacs.ToString())
            sb.AppendLine(String.Empty)

            ' A zero or negative factor from the BACS table is replaced by the neutral 1, so
            ' monthly outputs are never zeroed or sign-flipped. The log above already holds the
            ' raw value, because it is written before this replacement.
            If bacs <= 0 Then bacs = 1.0!
        End If

        Dim ct As cl_CentraleTermica = Nothing
        Dim FDP As Double = 1.0
        ' ct and FDP are declared outside the loop. In PROGETTAZIONE_E both are reassigned for
        ' every system, and in other modes FDP stays at 1.
        For Each si As cl_SistemaImpiantistico_H In SistemiImpiantistici_H

            sb.Append("Sistema impiantistico: ")
            sb.AppendLine(si.Nome)

            If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO Then
                'TROVO IMPIANTO
                ct = CentraliTermiche.Find_By_GUID_SI_H(si.GUID, "")
                ' The proportioning factor divides the output. A factor of 1.25 gives FDP 0.8, so
                ' 1000 becomes 800. A system with no matching plant keeps FDP at 1 and stays
                ' unscaled.
                If ct Is Nothing Then FDP = 1.0 Else FDP = 1.0 / FattoriDiProporzionamento.Item(ct.GUID)
                sb.Append("FattoreDiProporzionamento: ")
                sb.AppendLine(CStr(FDP))
            End If

            'calcolo per ogni mese, il valore Qgn_out

            'tutto il ciclo può prima essere unicamente condizionato dal tipo di implato che serve (in realtà non ho capito bene, nella 11300 sbrodola così
            For i As Integer = 0 To 11
                '----> 5.8.1.3 Si trova fra i dati intermedi output dell’accumulo e generazione (cap. 8.10)
                If progettoCorrente.MeseRiscaldato(i) Then
                    'Qgn_out = Qs_in - Q_sol_out - Q_sol_st_TOT ---> Se ho solare Q_sol_out>0
                    si.out_Qgn_out(i) = si.out_Qs_in(i) - si.outSOL.Q_sol_out(i) + si.outSOL.Q_sol_st_TOT(i)
                    'ATTENZIONE!!!!!!! DA RISOLVERE ESTERNAMENTE!!!!!!!!
                    If Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
                        ' bacs stays 1 outside CERTIFICAZIONE, so this multiplication changes the
                        ' value only when a certification run has read a positive BACS factor.
                        ' Example: Qs_in 1000, Q_sol_out 200 and Q_sol_st_TOT 50 give 850, and
                        ' with bacs 0.9 the stored Qgn_out is 765.
                        si.out_Qgn_out(i) *= bacs
                    End If

                    If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO Then
                        ' Proportioning applies only in PROGETTAZIONE_E. It is applied after the
                        ' BACS factor, but both are plain multipliers, so their order does not
                        ' change the result.
                        si.out_Qgn_out(i) *= FDP
                    End If

                    sb.Append("Mese:")
                    ' MonthName takes 1 to 12, while the loop index runs 0 to 11.
                    sb.AppendLine(MonthName(i + 1))

                    sb.Append("Qs_in: ")
                    sb.AppendLine(CStr(si.out_Qs_in(i)))

                    sb.Append("Q_sol_out: ")
                    sb.AppendLine(CStr(si.outSOL.Q_sol_out(i)))

                    sb.Append("Q_sol_st_TOT: ")
                    sb.AppendLine(CStr(si.outSOL.Q_sol_st_TOT(i)))

                    sb.Append("Qgn_out: ")
                    sb.AppendLine(CStr(si.out_Qgn_out(i)))

                    sb.AppendLine(String.Empty)

                End If
            Next i

            sb.AppendLine(String.Empty)
            'le prestazioni per i mesi non interessati non servono

        Next si

        ' The log name passed here identifies this step's output text.
        swrScriviTXT("H_Contributi_Uscita_Generazione_SistemiImpiantistici", sb.ToString())

        sb.Clear()
        sb = Nothing

    End Sub


    '5.8.2.3
    Private Sub Epix5_W_Contributi_Uscita_Generazione_SistemiImpiantistici()
        'Qgn_out = Qs_in - Q_sol_out - Q_sol_st_TOT
        'è rilevato dal Qs_in calcolato nella fase di accumulo/generazione

        'Set the next statement to execute
        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_con12)

        'W è fatto in contemporanea a thH in quanto slega dal calcolo sui mesi e anticipa l'inizio al calcolo dei volumi di accumulo delle diverse Centrali
        Dim sb As New System.Text.StringBuilder()

        ''ATTENZIONE!!!!!!! DA RISOLVERE ESTERNAMENTE!!!!!!!!
        Dim bacs As Single = 1.0!

        If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE AndAlso
                Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
            'Correzione per sistemi BACS installati, solo nel caso di CERTIFICAZIONE
            'nel caso di progettazione l'inserimento di sistemi BACS va effettuato manualmente
            'Definita in base ai risultati dell'APPENDICE E
            'Tabella E.11 - Fattori fbacs,th *** Fattore di correzione dei sistemi di regolazione dei sottosistemi di emissione ***
            'Tabella E.12 - Fattori fbacs,w  *** Fattore di correzione dei sistemi di regolazione dei sottosistemi di distribuzione ***
            'Tabella E.13 - Fattori fbacs,C  *** Fattore di correzione dei sistemi di regolazione dei sottosistemi di emissione ***
            Dim Classificazione As clProgetto.E_CLASSIFICAZIONE = progettoCorrente.Classificazione
            ' The same BACS lookup as for heating, but with the domestic hot water service. The
            ' factor therefore comes from the hot water row of the table.
            bacs = progettoCorrente.BACS.Output.FTermico(TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W, Classificazione)

            sb.AppendLine("Correzione per sistemi BACS installati")
            sb.Append("- Destinazione prevalente: ")
            sb.AppendLine(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(Classificazione))
            sb.Append("- fbacs,th: ")
            sb.AppendLine(bacs.ToString())
            sb.AppendLine(String.Empty)

            If bacs <= 0 Then bacs = 1.0!

        End If

        Dim ct As cl_CentraleTermica = Nothing
        Dim FDP As Double = 1.0
        For Each si As cl_SistemaImpiantistico_W In SistemiImpiantistici_W

            sb.Append("Sistema impiantistico: ")
            sb.AppendLine(si.Nome)

            If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO Then
                'TROVO IMPIANTO
                ct = CentraliTermiche.Find_By_GUID_SI_W(si.GUID, "")
                If ct Is Nothing Then FDP = 1.0 Else FDP = 1.0 / FattoriDiProporzionamento.Item(ct.GUID)
                sb.Append("FattoreDiProporzionamento: ")
                sb.AppendLine(CStr(FDP))
            End If

            'calcolo per ogni mese, il valore Qgn_out
            '----> 5.8.2.3 si trova fra i dati intermedi output dell’accumulo e generazione (cap. 8.10)

            'tutto il ciclo può prima essere unicamente condizionato dal tipo di implato che serve (in realtà non ho capito bene, nella 11300 sbrodola così
            For i As Integer = 0 To 11

                'Qgn_out = Qs_in - Q_sol_out - Q_sol_st_TOT ---> Se ho solare Q_sol_out>0
                si.outDIS.Qgn_W_out(i) = si.outDIS.Qs_W_in(i) - si.outSOL.Q_sol_out(i) + si.outSOL.Q_sol_st_TOT(i)


                'ATTENZIONE!!!!!!! DA RISOLVERE ESTERNAMENTE!!!!!!!!
                If Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
                    si.outDIS.Qgn_W_out(i) *= bacs
                End If

                If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO Then
                    si.outDIS.Qgn_W_out(i) *= FDP
                End If

                sb.Append("Mese:")
                sb.AppendLine(MonthName(i + 1))

                sb.Append("Qs_W_in: ")
                sb.AppendLine(CStr(si.outDIS.Qs_W_in(i)))

                sb.Append("Q_sol_out: ")
                sb.AppendLine(CStr(si.outSOL.Q_sol_out(i)))

                sb.Append("Q_sol_st_TOT: ")
                sb.AppendLine(CStr(si.outSOL.Q_sol_st_TOT(i)))

                sb.Append("Qgn_W_out: ")
                sb.AppendLine(CStr(si.outDIS.Qgn_W_out(i)))

                sb.AppendLine(String.Empty)

            Next i

            sb.AppendLine(String.Empty)
            'le prestazioni per i mesi non interessati non servono

        Next si

        swrScriviTXT("W_Contributi_Uscita_Generazione_SistemiImpiantistici", sb.ToString())

        sb.Clear()
        sb = Nothing

    End Sub


    Private Sub Epix5_C_Contributi_Uscita_Generazione_SistemiImpiantistici()
        'Qgn_out = Qs_in - Q_sol_out - Q_sol_st_TOT
        'è rilevato dal Qs_in calcolato nella fase di accumulo/generazione

        'Set the next statement to execute
        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_con13)

        'W è fatto in contemporanea a thH in quanto slega dal clcolo sui mesi e anticipa l'inizio al clcolo dei volumi di accumula delle diverse Centrali
        Dim sb As New System.Text.StringBuilder()
        'ATTENZIONE!!!!!!! DA RISOLVERE ESTERNAMENTE!!!!!!!!
        Dim bacs As Single = 1.0!
        If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE AndAlso
                Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
            'Correzione per sistemi BACS installati, solo nel caso di CERTIFICAZIONE
            'nel caso di progettazione l'inserimento di sistemi BACS va effettuato manualmente
            'Definita in base ai risultati dell'APPENDICE E
            'Tabella E.11 - Fattori fbacs,th *** Fattore di correzione dei sistemi di regolazione dei sottosistemi di emissione ***
            'Tabella E.12 - Fattori fbacs,w  *** Fattore di correzione dei sistemi di regolazione dei sottosistemi di distribuzione ***
            'Tabella E.13 - Fattori fbacs,C  *** Fattore di correzione dei sistemi di regolazione dei sottosistemi di emissione ***
            Dim Classificazione As clProgetto.E_CLASSIFICAZIONE = progettoCorrente.Classificazione
            bacs = progettoCorrente.BACS.Output.FTermico(TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C, Classificazione)

            sb.AppendLine("Correzione per sistemi BACS installati")
            sb.Append("- Destinazione prevalente: ")
            sb.AppendLine(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(Classificazione))
            sb.Append("- fbacs,th: ")
            sb.AppendLine(bacs.ToString())
            sb.AppendLine(String.Empty)

            ' Same rule as for heating: a non-positive cooling factor falls back to the neutral 1
            ' after the raw value has been logged.
            If bacs <= 0 Then bacs = 1.0!

        End If

        Dim ct As cl_CentraleTermica = Nothing
        Dim FDP As Double = 1.0
        For Each si As cl_SistemaImpiantistico_C In SistemiImpiantistici_C

            sb.Append("Sistema impiantistico: ")
            sb.AppendLine(si.Nome)

            If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO Then
                'TROVO IMPIANTO
                ct = CentraliTermiche.Find_By_GUID_SI_C(si.GUID, "")
                If ct Is Nothing Then FDP = 1.0 Else FDP = 1.0 / FattoriDiProporzionamento.Item(ct.GUID)
                sb.Append("FattoreDiProporzionamento: ")
                sb.AppendLine(CStr(FDP))
            End If

            'calcolo per ogni mese, il valore Qgn_out

            'tutto il ciclo può prima essere unicamente condizionato dal tipo di implato che serve (in realtà non ho capito bene, nella 11300 sbrodola così
            For i As Integer = 0 To 11

                ' Only cooled months are written. In other months out_Qgn_out keeps whatever value
                ' it already held, and the plant step below reads only cooled months.
                If progettoCorrente.MeseRaffrescato(i) Then

                    'ATTENZIONE!!!!!! PER ORA SUPPONIAMO CHE NON SIA PRESENTE COMPONENTE SOLARE PER IL RAFFRESCAMENTO
                    'Qgn_out = Qs_in
                    si.out_Qgn_out(i) = si.out_Qs_in(i)
                    'ATTENZIONE!!!!!!! DA RISOLVERE ESTERNAMENTE!!!!!!!!
                    If Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
                        si.out_Qgn_out(i) *= bacs
                    End If

                    If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO Then
                        si.out_Qgn_out(i) *= FDP
                    End If

                    sb.Append("Mese:")
                    sb.AppendLine(MonthName(i + 1))

                    sb.Append("Qs_in: ")
                    sb.AppendLine(CStr(si.out_Qs_in(i)))

                    sb.Append("Qgn_out: ")
                    sb.AppendLine(CStr(si.out_Qgn_out(i)))

                    sb.AppendLine(String.Empty)

                End If
            Next i

            sb.AppendLine(String.Empty)
            'le prestazioni per i mesi non interessati non servono

        Next si

        swrScriviTXT("C_Contributi_Uscita_Generazione_SistemiImpiantistici", sb.ToString())

        sb.Clear()
        sb = Nothing

    End Sub


    '5.9
    'Set the next statement to execute
    Private Sub Epix5_CentraliTermiche_Contributi_Uscita_Generazione_Fabbisogno_Energia_Uscita_Solare_Termico()

        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_con11)

        '5.9.2.1
        'N.B. E' una potenza termica al netto delle perdite? SI
        'SommaPNmaxH=sum(Pt,j)  nominali termiche al PNMax ->  outH.sommaPnMAX

        '5.9.2.2
        'N.B. E' una potenza termica al netto delle perdite? SI
        'SommaPNmaxW=sum(Pt,j)  nominali termiche al PNMax ->  outW.sommaPnMAX

        '5.9.2.3
        'SommaPNmaxW=sum(Pt,j)  nominali termiche al PNMax ->  outC.sommaPnMAX


        '5.9.2.1
        '5.9.2.2
        '5.9.2.3
        'QgnH_out Precedentemente calcolato nel sottocapitolo 5.8.1.3
        '   QgnW_out Precedentemente calcolato nel sottocapitolo 5.8.2.3
        'Q_sol_out Precedentemente calcolato nel sottocapitolo 5.3.1.5

        Dim sb As New System.Text.StringBuilder()

        ' These are declared outside the plant loop. For each plant they are reassigned only when
        ' that plant serves the matching service.
        Dim siH As cl_SistemaImpiantistico_H
        Dim siW As cl_SistemaImpiantistico_W
        Dim siC As cl_SistemaImpiantistico_C

        ' This step copies the monthly values of each plant's systems. The H, W and C
        ' generator-output methods must therefore run before it, or the plants receive stale
        ' values.
        For Each CT As cl_CentraleTermica In CentraliTermiche

            sb.AppendLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa)

            'Qui mi basterà calcolare che questa cosa ricada o in hw o in cw o in dhw Non ho caso ibrido
            '------------------5.9.2.1 Riscaldamento
            If CT.Serve_SoloH Or (CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H _
                                  And (Not CT.CasoHW_ConPriorita_ProduzioneIstantaneaW)) Then

                'SommaPNmaxH somma PnMax delle CT di sola produzione di riscaldamento
                '------------------5.9.2.1 - sommaPnMAX  è la somma delle Prestazioni Nominali Ipotetiche al Carico Massimo
                CT.outH.sommaPnMAX = Epix5_CentraleTermica_SommaPNMax(CT, False)
                sb.Append("sommaPnMAX:")
                sb.AppendLine(CT.outH.sommaPnMAX)

            ElseIf CT.Serve_SoloW Then

                'SommaPNmaxW somma PnMax delle CT di sola produzione W
                '------------------5.9.2.2 - sommaPnMAX  è la somma delle Prestazioni Nominali Ipotetiche al Carico Massimo
                CT.outW.sommaPnMAX = Epix5_CentraleTermica_SommaPNMax(CT, False)
                sb.Append("sommaPnMAX:")
                sb.AppendLine(CT.outW.sommaPnMAX)

            ElseIf CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H _
                And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW Then
                'SommaPNmaxH somma PnMax delle CT di sola produzione di riscaldamento
                '------------------5.9.2.1 - sommaPnMAX  è la somma delle Prestazioni Nominali Ipotetiche al Carico Massimo
                CT.outH.sommaPnMAX = Epix5_CentraleTermica_SommaPNMax(CT, False)
                sb.Append("sommaPnMAX H:")
                sb.AppendLine(CT.outH.sommaPnMAX)

                'SommaPNmaxW somma PnMax delle CT di sola produzione W
                '------------------5.9.2.2 - sommaPnMAX  è la somma delle Prestazioni Nominali Ipotetiche al Carico Massimo
                CT.outW.sommaPnMAX = Epix5_CentraleTermica_SommaPNMax(CT, True)
                sb.Append("sommaPnMAX W:")
                sb.AppendLine(CT.outW.sommaPnMAX)

            ElseIf CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                '------------------5.9.2.3 - sommaPnMAX  è la somma delle Prestazioni Nominali Ipotetiche al Carico Massimo

                CT.outC.sommaPnMAX = Epix5_CentraleTermica_SommaPNMax(CT, False)
                sb.Append("sommaPnMAX:")
                sb.AppendLine(CT.outC.sommaPnMAX)
                '---> 5.9.2.3  PNmax calcolata sulla sola potenza frigorifera
            End If
            sb.AppendLine(String.Empty)

            If CT.Serve_H Then

                ' The system is found by the GUID the plant stores. If it is not found, the
                ' statements that use siH fail and are skipped under On Error Resume Next.
                siH = SistemiImpiantistici_H.Find(CT.GUID_SI_H)

                sb.Append("Servizio di Riscaldamento - Sistema impiantistico H: ")
                sb.AppendLine(siH.Nome)

                For i As Integer = 0 To 11

                    ' Only heated months are copied to the plant, matching the months the heating
                    ' method computed.
                    If progettoCorrente.MeseRiscaldato(i) Then
                        CT.outH.Qgn_out(i) = siH.out_Qgn_out(i)
                        CT.outH.Q_sol_out(i) = siH.outSOL.Q_sol_out(i)

                        sb.Append("Mese:")
                        sb.AppendLine(MonthName(i + 1))

                        sb.Append("Qgn_out: ")
                        sb.AppendLine(CT.outH.Qgn_out(i))

                        sb.Append("Q_sol_out: ")
                        sb.AppendLine(CT.outH.Q_sol_out(i))

                        sb.AppendLine(String.Empty)

                    End If
                Next
                sb.AppendLine(String.Empty)

            End If

            If CT.Serve_W Then

                siW = SistemiImpiantistici_W.Find(CT.GUID_SI_W)

                sb.Append("Servizio di ACS - Sistema impiantistico W: ")
                sb.AppendLine(siW.Nome)

                ' All twelve months are copied, matching the hot water method, which computes
                ' every month.
                For i As Integer = 0 To 11

                    CT.outW.Qgn_out(i) = siW.outDIS.Qgn_W_out(i)
                    CT.outW.Q_sol_out(i) = siW.outSOL.Q_sol_out(i)

                    sb.Append("Mese:")
                    sb.AppendLine(MonthName(i + 1))

                    sb.Append("Qgn_W_out: ")
                    sb.AppendLine(CT.outW.Qgn_out(i))

                    sb.Append("Q_sol_W_out: ")
                    sb.AppendLine(CT.outW.Q_sol_out(i))

                    sb.AppendLine(String.Empty)

                Next
                sb.AppendLine(String.Empty)

            End If

            If CT.Serve_C Then

                siC = SistemiImpiantistici_C.Find(CT.GUID_SI_C)

                sb.Append("Servizio di Raffrescamento - Sistema impiantistico C: ")
                sb.AppendLine(siC.Nome)

                For i As Integer = 0 To 11

                    ' Only cooled months are copied, matching the cooling method.
                    If progettoCorrente.MeseRaffrescato(i) Then
                        CT.outC.Qgn_out(i) = siC.out_Qgn_out(i)

                        sb.Append("Mese:")
                        sb.AppendLine(MonthName(i + 1))

                        sb.Append("Qgn_out: ")
                        sb.AppendLine(CT.outC.Qgn_out(i))

                        sb.AppendLine(String.Empty)
                    End If

                Next
                sb.AppendLine(String.Empty)

            End If

        Next

        siH = Nothing
        siW = Nothing
        siC = Nothing

        swrScriviTXT("CentraliTermiche_Contributi_Uscita_Generazione_Fabbisogno_Energia_Uscita_Solare_Termico", sb.ToString())

        sb.Clear()
        sb = Nothing

    End Sub


    Private Sub Epix13_Qnd_Centrali()
        On Error Resume Next
        AggiornaStato("Calcolo valori derivati dal Qnd")

        Dim sb As New System.Text.StringBuilder()

        For Each CT As cl_CentraleTermica In CentraliTermiche

            sb.AppendLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa)
            ' The totals are computed first, so the log lines below show the values just summed.
            Epix13_Qnd_Centrale(CT)

            If CT.Serve_H Then
                sb.Append("Qhnd: ")
                sb.AppendLine(CT.outH.Qnd)
            End If

            If CT.Serve_W Then
                sb.Append("Qhw: ")
                sb.AppendLine(CT.outW.Qnd)
            End If

            If CT.Serve_C Then
                sb.Append("Qcnd: ")
                sb.AppendLine(CT.outC.Qnd)
            End If


            sb.AppendLine(String.Empty)

        Next CT

        swrScriviTXT("CentraliTermiche_Fabbisogno_Qnd", sb.ToString())

        sb.Clear()
        sb = Nothing

    End Sub

    Private Sub Epix13_Qnd_Centrale(ByRef CT As cl_CentraleTermica)
        On Error Resume Next
        ' All three totals are reset before summing, so calling this again for the same plant
        ' rebuilds the totals instead of adding to old ones.
        CT.outH.Qnd = 0
        CT.outW.Qnd = 0
        CT.outC.Qnd = 0

        ' Each total is the sum over the heated zones that the plant serves in the "STATODIFATTO"
        ' state. A plant that serves no zone ends with 0.
        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

            'controllare solo hw o dhw o tutto
            'evitare di mettere i doubli ciclo va bene che venga poi valorizzato per mese e per zona per stampare il dato analitico e verificare
            'nel frattempo mettere a punto il metodo di salvataggio e il file.

            If CT.Serve_H AndAlso ZR.Get_Utilizza_Una_CT_H(CT, "STATODIFATTO") Then
                ' The seasonal heating need depends on CosaCalcolo, so the same zone can
                ' contribute different amounts in different calculation modes.
                CT.outH.Qnd += ZR.outINV.Get_QH_nd_Stagionale_IMPIANTO(CosaCalcolo)
                '---> 5.13
            End If

            If CT.Serve_W AndAlso ZR.Get_Utilizza_Una_CT_W(CT, "STATODIFATTO") Then
                CT.outW.Qnd += ZR.outINV.Qhw_2013
                '---> 5.13
            End If

            If CT.Serve_C AndAlso ZR.Get_Utilizza_Una_CT_C(CT, "STATODIFATTO") Then
                CT.outC.Qnd += ZR.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)
                '---> 5.13
            End If

        Next ZR

    End Sub


    ''' <summary>
    ''' Builds the certification outputs from the state saved at the start, with one output per
    ''' building or per unit depending on whether heating is centralised.
    ''' </summary>
    Private Sub Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out()

        'traggo dal salvataggio
        On Error Resume Next
        AggiornaStato("Calcolo valori derivati dal Qgn,out")

        'ricarico il salvataggio iniziale
        Dim sal_EpiX_LoadFromSaved As New clSalvataggio_Involucro_2013(clGlobal.E_QUANTO_CALCOLO.EpiX,
                                                               clGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE,
                                                               ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO,
                                                               Edificio, progettoCorrente,
                                                               folderTemp, "",
                                                               StoCalcolandoScenario_Migliorato,
                                                               StoCalcolando_DIAGNOSI,
                                                               GUID_SCENARIO_2013,
                                                               StoCalcolando_DIAGNOSI_tailoredNormalizzato)
        ' The saved state is loaded once and shared by every service and every unit below. It must
        ' be loaded before any output is built.
        sal_EpiX_LoadFromSaved.CaricaDaXML()

        '------------------------------------------------------------------5.8.1.4 Riscaldamento
        ' 5.8.1.5 Contributo gratuito di calore interno  ---> Vedi 5.2.3.5
        '------------------------------------------------------------------5.8.2.3 ACS
        '------------------------------------------------------------------5.9     Fabbisogno di energia per la climatizzazione estiva

        'intera zona senza distinzione di U.I.  
        If Edificio.CENTRALIZZATO_Riscaldamento Then
            Edificio.out_Certificazione_2013 = New clCertificazione_OUTPUT("Intero edificio", Me.folderTemp, Edificio.GUID,
                                                                           StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO,
                                                                           StoCalcolandoScenario_Migliorato,
                                                                           StoCalcolando_DIAGNOSI,
                                                                           GUID_SCENARIO_2013,
                                                                           CosaCalcolo,
                                                                           StoCalcolando_DIAGNOSI_tailoredNormalizzato)
            Edificio.out_Certificazione_2013.Classificazione = progettoCorrente.Classificazione
            Edificio.out_Certificazione_2013.SubClassificazione = progettoCorrente.GetClassCorrente

            Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out_SingoloServizio(Edificio.out_Certificazione_2013, sal_EpiX_LoadFromSaved, clDati.E_SINGOLO_SERVIZIO.H, "", False)

            Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out_SingoloServizio(Edificio.out_Certificazione_2013, sal_EpiX_LoadFromSaved, clDati.E_SINGOLO_SERVIZIO.W, "", False)

            Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out_SingoloServizio(Edificio.out_Certificazione_2013, sal_EpiX_LoadFromSaved, clDati.E_SINGOLO_SERVIZIO.C, "", False)

            ' Each output is saved only after all three services have been added to it.
            Edificio.out_Certificazione_2013.SalvaXML()

        Else

            ' Without centralised heating, each unit gets its own output, with the classification
            ' and subclassification taken from the unit.
            For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                UI.out_Certificazione_2013 = New clCertificazione_OUTPUT(UI.Nome, Me.folderTemp, UI.GUID,
                                                                         StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO,
                                                                         StoCalcolandoScenario_Migliorato,
                                                                         StoCalcolando_DIAGNOSI,
                                                                         GUID_SCENARIO_2013,
                                                                         CosaCalcolo,
                                                                         StoCalcolando_DIAGNOSI_tailoredNormalizzato)

                UI.out_Certificazione_2013.Classificazione = UI.function_DestinazioneUso(progettoCorrente)
                UI.out_Certificazione_2013.SubClassificazione = UI.function_SubClassificazione(progettoCorrente)

                Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out_SingoloServizio(UI.out_Certificazione_2013, sal_EpiX_LoadFromSaved, clDati.E_SINGOLO_SERVIZIO.H,
                                                                                       UI.Nome, False)

                Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out_SingoloServizio(UI.out_Certificazione_2013, sal_EpiX_LoadFromSaved, clDati.E_SINGOLO_SERVIZIO.W,
                                                                                       UI.Nome, False)

                Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out_SingoloServizio(UI.out_Certificazione_2013, sal_EpiX_LoadFromSaved, clDati.E_SINGOLO_SERVIZIO.C,
                                                                                       UI.Nome, False)

                UI.out_Certificazione_2013.SalvaXML()
            Next

        End If

        ' With centralised heating and more than one unit, per-unit outputs are built as well as
        ' the building-wide one. Here the last argument is True, while the building-wide pass uses
        ' False.
        If Edificio.CENTRALIZZATO_Riscaldamento And Edificio.UnitàImmobiliari.Count > 1 Then

            For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

                UI.out_Certificazione_2013 = New clCertificazione_OUTPUT(UI.Nome, Me.folderTemp, UI.GUID,
                                                                         StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO,
                                                                         StoCalcolandoScenario_Migliorato,
                                                                         StoCalcolando_DIAGNOSI,
                                                                         GUID_SCENARIO_2013,
                                                                         CosaCalcolo,
                                                                         StoCalcolando_DIAGNOSI_tailoredNormalizzato)

                UI.out_Certificazione_2013.Classificazione = UI.function_DestinazioneUso(progettoCorrente)
                UI.out_Certificazione_2013.SubClassificazione = UI.function_SubClassificazione(progettoCorrente)

                Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out_SingoloServizio(UI.out_Certificazione_2013, sal_EpiX_LoadFromSaved, clDati.E_SINGOLO_SERVIZIO.H,
                                                                                       UI.Nome, True)

                Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out_SingoloServizio(UI.out_Certificazione_2013, sal_EpiX_LoadFromSaved, clDati.E_SINGOLO_SERVIZIO.W,
                                                                                       UI.Nome, True)

                Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out_SingoloServizio(UI.out_Certificazione_2013, sal_EpiX_LoadFromSaved, clDati.E_SINGOLO_SERVIZIO.C,
                                                                                       UI.Nome, True)

                UI.out_Certificazione_2013.SalvaXML()
            Next

        End If

    End Sub


End Class
