' Replaces the plant stage of cl11300_2017 with a simplified calculation. CaricamentoDati first
' makes sure an envelope result exists, building it through clInvolucro_Consip if needed, and then
' runs the base loading. CalcoloIMPIANTO resets progress and data and then takes one of two paths.
' A centrally heated building gets a single calculation unit. Otherwise each dwelling unit gets
' its own, and those results are also summed into the building totals. Each path divides the
' monthly heat need by a total efficiency set by the project's intervention type and writes a text
' report before the Epix5 XML save.
Imports TERMOLOG.Archivi
Imports System.Text
Imports TERMOLOG.Archivi.Edificio

Public Class cl11300_Consip

    Inherits cl11300_2017

    ''' <summary>
    ''' Both flags are set once in the constructor from the same enum value, so at most one of them
    ''' is True.
    ''' </summary>
    Private Consip2 As Boolean = False
    Private Consip3 As Boolean = False

    Sub New(_GUID As String, _Edificio As TERMOLOG.Archivi.Edificio.Edificio, _progettoCorrente As TERMOLOG.Archivi.clProgetto, _foldertemp As String)
        MyBase.New(_GUID, _Edificio, _progettoCorrente, _foldertemp, TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO.Tutto, "STATODIFATTO", "STATODIFATTO", True)

        Consip2 = (_progettoCorrente.TipoIntervento_Legge90 = TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Riqualificazione_a_2_stelle)
        Consip3 = (_progettoCorrente.TipoIntervento_Legge90 = TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.Riqualificazione_a_3_stelle)

    End Sub

    ''' <summary>
    ''' Emission factor multiplied into every total efficiency: 0.9025 for three stars, 0.9409 for
    ''' two stars, and 1 when neither flag is set.
    ''' </summary>
    Private ReadOnly Property FattoreEta_i As Single
        Get

            If Consip3 Then
                Return 0.9025
            ElseIf Consip2 Then
                Return (0.9409)
            Else
                Return 1
            End If

        End Get
    End Property

    Protected Overrides Sub CaricamentoDati()

        ' Errors here are ignored, so a failure while building the envelope does not stop the base
        ' loading from running.
        On Error Resume Next

        ' An envelope instance that already exists is reused; it is computed only when missing.
        If Not istanzaINVOLUCRO Is Nothing Then

        Else
            CalcoloINVOLUCRO()
        End If

        MyBase.CaricamentoDati()


    End Sub

    Protected Overrides Sub CalcoloIMPIANTO()

        On Error Resume Next
        'Non mi interessa calcolare altre cose ora
        nProgr = 0
        ' The progress maximum is 1 step for a centrally heated building, or one step per dwelling
        ' unit otherwise.
        If MostraStato Then 'Avevo un utente grandissimo che dava questo errore
            progressBar.maximum = 0
            progressBar.maximum += IIf(Edificio.CENTRALIZZATO_Riscaldamento, 1, Edificio.UnitàImmobiliari.Count)
            progressBar.value = 0
        End If

        ' Error trapping is switched back on, so failures in the actual calculation are raised
        ' instead of skipped.
        On Error GoTo 0
        AzzeroDati()
        'La prima cazzata:Legge 90 trascina su
        IMPIANTO_UnitaDiCalcolo()

        Epix5_DettaglioImpianto_SalvaXML()
    End Sub

    Private Sub CalcoloINVOLUCRO()
        On Error Resume Next

        ' The new envelope shares this object's progress display, and its results are read later
        ' through istanzaINVOLUCRO.
        istanzaINVOLUCRO = New clInvolucro_Consip(Edificio, progettoCorrente, folderTemp, "")
        istanzaINVOLUCRO.MostraStato = MostraStato
        istanzaINVOLUCRO.progressBar = progressBar
        istanzaINVOLUCRO.lblStato = lblStato

        istanzaINVOLUCRO.CaricaDati_e_Calcola(Nothing)

    End Sub

    Private Sub IMPIANTO_UnitaDiCalcolo()

        If Edificio.CENTRALIZZATO_Riscaldamento Then

            With Edificio
                IMPIANTO_UnitaDiCalcolo_Edificio(.out_UnitaCalcoloH_2013)
            End With
        Else

            For Each UnitàImmobiliare In Edificio.UnitàImmobiliari

                With UnitàImmobiliare
                    IMPIANTO_UnitaDiCalcolo_UI(.out_UnitaCalcoloH_2013, UnitàImmobiliare) 'sTRUTTURA UI non commenta, non richiama l'API legge90
                End With

            Next
        End If

    End Sub


    ''' <summary>
    ''' pezzo copiato dalla struttura Standard UI
    ''' </summary>

    Private Overloads Sub IMPIANTO_UnitaDiCalcolo_Edificio(ByRef outUnitaCalcolo As TERMOLOG.Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio)
        AggiornaStato(My.Resources.Energia_primaria0)

        Dim sString As StringBuilder = New StringBuilder
        sString.AppendLine("Edificio centralizzato: ")
        sString.AppendLine(String.Empty)

        ' Generation efficiency is cut to 90 percent, or to 95 percent for two stars. Example for
        ' three stars: Generazione 0.95 gives eta_g 0.855, and with Eta_d 0.9 the total is 0.9 ×
        ' 0.855 × 0.9025 ≈ 0.6945.
        Dim eta_g As Single = Edificio.RendimentiConsip.Generazione * 0.9 'Vedi legge 90 nuova pdf
        If Consip2 Then
            eta_g = Edificio.RendimentiConsip.Generazione * 0.95 'Vedi legge 90 nuova pdf
        End If

        outUnitaCalcolo.Eta_tot = Edificio.RendimentiConsip.Eta_d * eta_g * FattoreEta_i

        sString.Append("eta_d: ")
        sString.AppendLine(Edificio.RendimentiConsip.Eta_d)

        sString.Append("eta_g: ")
        sString.AppendLine(eta_g)

        sString.Append("eta_tot: ")
        sString.AppendLine(outUnitaCalcolo.Eta_tot)

        For i As Short = 0 To 12 - 1
            sString.Append("Mese: ")
            sString.AppendLine(MonthName(i + 1))


            ' The building-wide monthly need comes from the envelope's outINV_H, so
            ' CalcoloINVOLUCRO must have run first.
            outUnitaCalcolo.QHmens(i) = Me.istanzaINVOLUCRO.outINV_H.QHmens(i) ' fix 2022/10/05 - era errrata UnitàImmobiliare_Autonoma.out_H.QHmens(i)

            ' Monthly energy is need divided by total efficiency, so the example above turns 1000
            ' into about 1440.
            outUnitaCalcolo.Jmens(i) = outUnitaCalcolo.QHmens(i) / outUnitaCalcolo.Eta_tot
            sString.Append("QH_mens_Edificio: ")
            sString.AppendLine(outUnitaCalcolo.QHmens(i))

            sString.Append("Jmens : ")
            sString.AppendLine(outUnitaCalcolo.Jmens(i))

            sString.AppendLine(String.Empty)
        Next

        sString.Append("J stagionale: ")
        sString.AppendLine(outUnitaCalcolo.Jmens_Stagionale)

        swrScriviTXT("UnitaDiCalcolo_Centralizzata", sString.ToString)
        sString.Clear()
        sString = Nothing

    End Sub

    Private Overloads Sub IMPIANTO_UnitaDiCalcolo_UI(ByRef outUnitaCalcolo As TERMOLOG.Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio, UnitàImmobiliare_Autonoma As TERMOLOG.Archivi.Edificio.UnitàImmobiliare)
        AggiornaStato(My.Resources.Energia_primaria0)

        Dim sString As StringBuilder = New StringBuilder

        sString.Append("Unità immobiliare: ")

        sString.AppendLine(UnitàImmobiliare_Autonoma.Nome)
        sString.AppendLine(String.Empty)

        ' Same efficiency chain as the centralized path, but using the dwelling unit's own
        ' generation and distribution values.
        Dim eta_g As Single = UnitàImmobiliare_Autonoma.Generazione * 0.9 'Teoricamente questo era già preso dal Consip
        If Consip2 Then
            eta_g = UnitàImmobiliare_Autonoma.Generazione * 0.95 'Vedi legge 90 nuova pdf
        End If

        outUnitaCalcolo.Eta_tot = UnitàImmobiliare_Autonoma.Eta_d * eta_g * FattoreEta_i

        sString.Append("eta_d: ")
        sString.AppendLine(UnitàImmobiliare_Autonoma.Eta_d)

        sString.Append("eta_g: ")
        sString.AppendLine(eta_g)

        sString.Append("eta_tot: ")
        sString.AppendLine(outUnitaCalcolo.Eta_tot)

        sString.AppendLine(String.Empty)
        For i As Short = 0 To 12 - 1
            sString.Append("Mese: ")
            sString.AppendLine(MonthName(i + 1))


            '20-05-2019
            'Che sbagliato, sia EpiX4 che EpiX3 sono molto simili.
            'Unica differenza l'EtaDelGeneratore

            'caso in cui la ui è sotituita dalle zone disperdenti.
            For Each ZonaRiscaldata In ZoneRiscaldate.Get_Zone_DiUI(UnitàImmobiliare_Autonoma.GUID)
                ' Monthly need is the sum over the heated zones linked to this unit's GUID, and it
                ' is added with +=, so it builds on whatever the array already held.
                outUnitaCalcolo.QHmens(i) += ZonaRiscaldata.outINV_CONSIP.QHmens(i)
            Next



            outUnitaCalcolo.Jmens(i) = outUnitaCalcolo.QHmens(i) / outUnitaCalcolo.Eta_tot
            sString.Append("QH_mens_UI: ")
            sString.AppendLine(outUnitaCalcolo.QHmens(i))

            sString.Append("Jmens : ")
            sString.AppendLine(outUnitaCalcolo.Jmens(i))

            sString.AppendLine(String.Empty)


            ' Each unit's monthly need and energy are added into the building output, which then
            ' holds totals over all units.
            Edificio.out_UnitaCalcoloH_2013.QHmens(i) += outUnitaCalcolo.QHmens(i)
            Edificio.out_UnitaCalcoloH_2013.Jmens(i) += outUnitaCalcolo.Jmens(i)

        Next

        sString.Append("J stagionale: ")
        sString.AppendLine(outUnitaCalcolo.Jmens_Stagionale)

        ' One report is written per unit, named after the unit, so units with the same name write
        ' to the same report name.
        swrScriviTXT("UnitaDiCalcolo_Termoautonoma_" & UnitàImmobiliare_Autonoma.Nome, sString.ToString)

        sString.Clear()
        sString = Nothing

    End Sub

End Class
