' Shares the electricity of photovoltaic panels and small wind plants among the building's units,
' for each month and each service, and writes a text trace of every step through swrScriviTXT.
' Epix14_SolareFotovoltaicoCarica sums each unit's twelve monthly gross loads and turns them into
' two share factors per panel, stored in out.FattoreDiCaricoUI and out.FattorePnphUI.
' Epix5_PannelloSolareFotovoltaico reads out.FattorePnphUI, so those factors must be filled before
' it runs. It builds the monthly load for the panel's archive object, lets that object recompute
' and save itself, and spreads the returned production over the served units through
' Epix5_Riproporziono_Elettrico_Da_Fotovoltaico. Epix5_MiniEolico does the same spreading for wind
' plants, weighting units only by their own gross loads, and every method starts with On Error
' Resume Next, so a statement that raises is skipped and the next one runs.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

''' <summary>
''' Fis.Tecnica
''' Epix
''' </summary>
Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Builds, for every photovoltaic panel and every unit, the share factors that the two
    ''' photovoltaic Epix5 methods read, and logs the work to the PannelliSolariFotovoltaici trace.
    ''' It works in three passes: yearly unit loads, then each panel's power split by load, then
    ''' each panel's fraction of the power a unit receives.
    ''' </summary>
    Private Sub Epix14_SolareFotovoltaicoCarica()

        ' A duplicate unit GUID makes the Add calls below raise; the statement is skipped, so the
        ' first entry for that GUID is kept.
        On Error Resume Next

        Dim sb As New Text.StringBuilder
        sb.AppendLine("== Carico unità immobiliari ==")
        sb.AppendLine(String.Empty)
        ' Unit GUID to the sum of its twelve monthly gross loads; these are the weights for
        ' splitting panel power.
        Dim Dictionary_Qel_Phv_ui_Hwcltv As New Generic.Dictionary(Of String, Double)
        ' Unit GUID to the total panel power assigned to it over all panels. Every unit starts at
        ' zero, so the += and the lookups further down find a key.
        Dim Dictionary_Qel_Phv_ui_Hwcltv_PerServizio As New Generic.Dictionary(Of String, Double)
        Dim Qel_Phv_ui_Hwcltv_tot As Double = 0#
        'Determino il carico mensile da impianti solare fotovoltaico per ogni ui 
        Dim Qel_Phv_ui_Hwcltv As Double
        For Each UI In Edificio.UnitàImmobiliari
            sb.Append("Unità immobiliare: ") : sb.AppendLine(UI.Nome)
            Qel_Phv_ui_Hwcltv = 0#
            ' Months run 0 to 11 in the unit arrays, while MonthName takes 1 to 12, hence m + 1.
            For m As UShort = 0 To 11
                sb.Append("Mese: ") : sb.AppendLine(MonthName(m + 1))
                sb.Append("Qel_AlLordo_Phv [H+W+C+L+V+T]: ") : sb.AppendLine(CStr(UI.outPhv_Qel_AlLordo_Phv(m)))
                Qel_Phv_ui_Hwcltv += UI.outPhv_Qel_AlLordo_Phv(m)
            Next
            sb.Append("Totale: ") : sb.AppendLine(CStr(Qel_Phv_ui_Hwcltv))
            sb.AppendLine(String.Empty)
            Dictionary_Qel_Phv_ui_Hwcltv.Add(UI.GUID, Qel_Phv_ui_Hwcltv)
            Dictionary_Qel_Phv_ui_Hwcltv_PerServizio.Add(UI.GUID, 0.0)
            Qel_Phv_ui_Hwcltv_tot += Qel_Phv_ui_Hwcltv
        Next
        sb.Append("Carico edificio: ") : sb.AppendLine(CStr(Qel_Phv_ui_Hwcltv_tot))
        sb.AppendLine(String.Empty)

        'Assegno la potenza ad ogni ui servita da ogni pannello in base al fabbisogno calcolato in precedenza
        sb.AppendLine("== Potenza impianto per unità in base al carico ==")
        sb.AppendLine(String.Empty)
        For Each Sol In SolariFotovoltaici
            sb.Append("Pannello: ") : sb.AppendLine(Sol.Nome)
            ' Peak power comes from the panel's archive record, found by the panel's GUID.
            Sol.out.Pnph = SolariFoto_Dict(Sol.GUID).WPicco
            sb.Append("Potenza: ") : sb.AppendLine(CStr(Sol.out.Pnph))
            Dim caricoUITOT As Double = 0
            For Each UIGUID In Dictionary_Qel_Phv_ui_Hwcltv.Keys
                ' Every unit gets an entry, zero by default, so the third pass can read the factor
                ' even for units this panel does not serve.
                Sol.out.FattoreDiCaricoUI.Add(UIGUID, 0.0F)
                If Sol.ServeUI(UIGUID) Then
                    ' Only the loads of units this panel serves count toward the divisor.
                    caricoUITOT += Dictionary_Qel_Phv_ui_Hwcltv(UIGUID)
                End If
            Next
            sb.Append("Carico ui servite: ") : sb.AppendLine(CStr(caricoUITOT))
            ' With no load among the served units, the factors stay zero and no power is assigned,
            ' which also avoids a division by zero.
            If caricoUITOT > 0 Then
                For Each UI In Edificio.UnitàImmobiliari
                    If Sol.ServeUI(UI.GUID) Then
                        ' Load share of the panel, stored as Single. Example: served units with
                        ' loads 300 and 100 give caricoUITOT 400 and factors 0.75 and 0.25; with
                        ' Pnph 4 they receive 3 and 1.
                        Sol.out.FattoreDiCaricoUI(UI.GUID) = CSng(Dictionary_Qel_Phv_ui_Hwcltv(UI.GUID) / caricoUITOT)

                        Dictionary_Qel_Phv_ui_Hwcltv_PerServizio(UI.GUID) += Sol.out.FattoreDiCaricoUI(UI.GUID) * Sol.out.Pnph
                        sb.Append(String.Format("Potenza per {0}: ", UI.Nome)) : sb.AppendLine(CStr(Sol.out.FattoreDiCaricoUI(UI.GUID) * Sol.out.Pnph))
                    End If
                Next
            End If
            sb.AppendLine(String.Empty)
        Next
        'Assegno il fattore di potenza dell'impianto
        sb.AppendLine("== Carico unità immobiliari per impianto==")
        sb.AppendLine(String.Empty)
        ' This pass needs the per-unit totals from every panel, so it can only run after the
        ' previous loop has finished.
        For Each UI In Edificio.UnitàImmobiliari
            sb.Append("Unità immobiliare: ") : sb.AppendLine(UI.Nome)
            sb.Append("Carico: ") : sb.AppendLine(CStr(Dictionary_Qel_Phv_ui_Hwcltv(UI.GUID)))

            For Each Sol_FV As cl_SolareFotovoltaico In SolariFotovoltaici
                Dim FattorePnphUI As Double = 0.0
                ' A unit that received no power gets factor zero from every panel, instead of a
                ' division by zero.
                If Dictionary_Qel_Phv_ui_Hwcltv_PerServizio(UI.GUID) > 0.0 Then
                    ' This is the fraction of the unit's received power that comes from this
                    ' panel. Example: a unit gets 3 from panel A and 1 from panel B, total 4, so
                    ' A's factor is 0.75 and B's is 0.25. For any unit with a non-zero total,
                    ' these factors add up to 1 over all panels.
                    FattorePnphUI = Sol_FV.out.FattoreDiCaricoUI(UI.GUID) * Sol_FV.out.Pnph / Dictionary_Qel_Phv_ui_Hwcltv_PerServizio(UI.GUID)
                End If
                Sol_FV.out.FattorePnphUI.Add(UI.GUID, FattorePnphUI)

                ' The logged value is the unit's yearly load scaled by this panel's fraction.
                sb.Append(String.Format("Pannello {0}: ", Sol_FV.Nome)) : sb.AppendLine(CStr(Dictionary_Qel_Phv_ui_Hwcltv(UI.GUID) * FattorePnphUI))
            Next
            sb.AppendLine(String.Empty)
        Next

        swrScriviTXT("PannelliSolariFotovoltaici", sb.ToString)

        'Pulisco
        sb.Clear() : sb = Nothing

    End Sub


    ''' <summary>
    ''' Recomputes one photovoltaic panel through its archive object, using the load of the units it
    ''' serves, and returns the monthly production to those units. It reads out.FattorePnphUI and
    ''' sets out.Q_Phv_el_in, out.Q_Phv_el_out, out.Pnph and out.PnpBatt.
    ''' </summary>
    Private Sub Epix5_PannelloSolareFotovoltaico(ByRef SolareFotovoltaico As cl_SolareFotovoltaico)

        On Error Resume Next

        Dim sb As New Text.StringBuilder

        'Recupero i dati dell'impianto di solare fotovoltaico di Epix
        Dim sfp As Archivi.Solare.clSolarePhv = SolariFoto_Dict(SolareFotovoltaico.GUID)

        '22/08/2016
        '3 - Se arrivo ad Epix con il calcolo attivato il download del foglio Excel utilizzato per l'assegnazione del carico solare fotovoltaico,
        'lo svuoto perchè altrimenti accade il problma di cui alla issue 115-1
        Dim UnaVoltaTrovatoNelloSvuotoSFPRip As Boolean
        ' Records whether the flag was cleared, so it is restored after Calcola only in that case.
        Dim SvuotatoSFPRip As Boolean
        If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.AREA_MINIMA_NECESSARIA Then

            ' In minimum-area mode, the archive object's own minimum-area flag is switched off for
            ' the recompute and put back further down.
            If sfp.boolCalcolaAreaMinimaNecessaria Then
                UnaVoltaTrovatoNelloSvuotoSFPRip = sfp.boolCalcolaAreaMinimaNecessaria
                sfp.boolCalcolaAreaMinimaNecessaria = False
                SvuotatoSFPRip = True
            End If

        End If

        sb.AppendLine("Solare Fotovoltaico: kWh - Epix: MJ")
        sb.AppendLine(String.Empty)

        'Mando ricalcolare i sfp a Terra con la nuova assegnazione del carico termico e l'area
        sb.AppendLine("-Epix passa i dati al Solare Fotovoltaico-")
        'inizializzo le liste del foglio utente del sfp relativamente al fabbisogno
        sfp.CaricoMensileH = Nothing
        ' With every per-service list reset to Nothing, the inizializza calls below create again
        ' only the lists of services that have load in some month.
        sfp.CaricoMensileW = Nothing
        sfp.CaricoMensileC = Nothing
        sfp.CaricoMensileL = Nothing
        sfp.CaricoMensileV = Nothing
        sfp.CaricoMensileT = Nothing
        'NOTA: non calcolo mai il carico mensile di processo A
        sfp.CaricoMensileA = Nothing

        Dim DescCaricoB As String
        Dim DescCaricoA As String
        ' Months are 0-based on the unit side and 1-based in the archive object's monthly arrays,
        ' hence mese + 1 there.
        For mese As Integer = 0 To 11

            ' Reset so that each run accumulates from zero.
            sfp.CaricoElettricoMensile(mese + 1) = 0.0
            sfp.DescrizioneCaricoElettricoMensile(mese + 1) = ""

            sb.Append("Mese: ") : sb.AppendLine(MonthName(mese + 1))
            DescCaricoB = ""
            DescCaricoA = ""

            'Verifica che non sono sul caso di processo PNPH, quindi non calcolo il carico mensile dall'impianto
            If SolareFotovoltaico.DiPartiComuni Then
                ' A common-parts panel gets no load, so its monthly load and description stay
                ' empty.
                sb.AppendLine("-Pannello di parti comuni: NON calcolo il carico mensile-")
                sb.AppendLine(String.Empty)
            Else

                For Each UI In Edificio.UnitàImmobiliari
                    If SolareFotovoltaico.ServeUI(UI.GUID) Then
                        sb.Append("Unità immobiliare: ") : sb.AppendLine(UI.Nome)
                        sb.Append("Qel_AlLordo_Phv [H+W+C+L+V+T]: ") : sb.AppendLine(CStr(UI.outPhv_Qel_AlLordo_Phv(mese)))
                        ' This panel's fraction for the unit, as set in the third pass of
                        ' Epix14_SolareFotovoltaicoCarica.
                        Dim FattoreRipartizionePNPH As Single = CSng(SolareFotovoltaico.out.FattorePnphUI(UI.GUID))
                        sb.Append("Ripartizione impianto %: ") : sb.AppendLine(CStr(FattoreRipartizionePNPH * 100))
                        ' The total is summed in MJ here and converted to kWh only after
                        ' Q_Phv_el_in has been stored. Example: a unit load of 360 MJ with factor
                        ' 0.5 adds 180 MJ; Q_Phv_el_in becomes 180, and the archive then holds 50
                        ' kWh.
                        sfp.CaricoElettricoMensile(mese + 1) += UI.outPhv_Qel_AlLordo_Phv(mese) * FattoreRipartizionePNPH
                        sb.Append("Carico ripartito: ") : sb.AppendLine(CStr(sfp.CaricoElettricoMensile(mese + 1)))

                        ' A service list is created, by index 1 to 6 in H, W, C, L, V, T order,
                        ' the first time a served unit shows load for it, so the += below finds a
                        ' list.
                        If UI.outPhv_H_2013.Qel_AlLordo_Phv(mese) > 0 AndAlso sfp.CaricoMensileH Is Nothing Then sfp.inizializza(1)
                        If UI.outPhv_W_2013.Qel_AlLordo_Phv(mese) > 0 AndAlso sfp.CaricoMensileW Is Nothing Then sfp.inizializza(2)
                        If UI.outPhv_C_2013.Qel_AlLordo_Phv(mese) > 0 AndAlso sfp.CaricoMensileC Is Nothing Then sfp.inizializza(3)
                        If UI.outPhv_L_2013.Qel_AlLordo_Phv(mese) > 0 AndAlso sfp.CaricoMensileL Is Nothing Then sfp.inizializza(4)
                        If UI.outPhv_V_2013.Qel_AlLordo_Phv(mese) > 0 AndAlso sfp.CaricoMensileV Is Nothing Then sfp.inizializza(5)
                        If UI.outPhv_T_2013.Qel_AlLordo_Phv(mese) > 0 AndAlso sfp.CaricoMensileT Is Nothing Then sfp.inizializza(6)

                        ' Per-service loads are converted to kWh as they are added, unlike the
                        ' total above.
                        If UI.outPhv_H_2013.Qel_AlLordo_Phv(mese) > 0 Then sfp.CaricoMensileH(mese) += (UI.outPhv_H_2013.Qel_AlLordo_Phv(mese) * FattoreRipartizionePNPH) / 3.6
                        If UI.outPhv_W_2013.Qel_AlLordo_Phv(mese) > 0 Then sfp.CaricoMensileW(mese) += (UI.outPhv_W_2013.Qel_AlLordo_Phv(mese) * FattoreRipartizionePNPH) / 3.6
                        If UI.outPhv_C_2013.Qel_AlLordo_Phv(mese) > 0 Then sfp.CaricoMensileC(mese) += (UI.outPhv_C_2013.Qel_AlLordo_Phv(mese) * FattoreRipartizionePNPH) / 3.6
                        If UI.outPhv_L_2013.Qel_AlLordo_Phv(mese) > 0 Then sfp.CaricoMensileL(mese) += (UI.outPhv_L_2013.Qel_AlLordo_Phv(mese) * FattoreRipartizionePNPH) / 3.6
                        If UI.outPhv_V_2013.Qel_AlLordo_Phv(mese) > 0 Then sfp.CaricoMensileV(mese) += (UI.outPhv_V_2013.Qel_AlLordo_Phv(mese) * FattoreRipartizionePNPH) / 3.6
                        If UI.outPhv_T_2013.Qel_AlLordo_Phv(mese) > 0 Then sfp.CaricoMensileT(mese) += (UI.outPhv_T_2013.Qel_AlLordo_Phv(mese) * FattoreRipartizionePNPH) / 3.6

                        ' The service labels of all served units are merged into one '+'-joined
                        ' description without repeats.
                        DescCaricoA = UI.outPhv_Qel_AlLordo_Phv_Descrizione(mese)
                        If DescCaricoA <> "" Then
                            Dim v() As String = DescCaricoA.Split("+"c)
                            For n1 As Integer = 0 To v.Length - 1
                                If v(n1) = "" Then Continue For
                                ' Repeats are found with a substring test on the text built so
                                ' far. Example: 'H+W' followed by 'W+C' gives 'H+W+C'.
                                If DescCaricoB.Contains(v(n1)) Then Continue For
                                If DescCaricoB <> "" Then DescCaricoB += "+"
                                DescCaricoB += v(n1)
                            Next
                        End If
                    End If
                Next

            End If

            'Salvo la descrizione del Carico Termico per far visualizzare la descrizione in fase di stampa 
            sfp.DescrizioneCaricoElettricoMensile(mese + 1) = DescCaricoB

            sb.AppendLine(String.Empty)

            'Carico i valori dell'energia prodotta mensile da fotovoltaico che dovrà essere riproporzionata sull'UI
            SolareFotovoltaico.out.Q_Phv_el_in(mese) = sfp.CaricoElettricoMensile(mese + 1)
            ' Q_Phv_el_in keeps the MJ value. Epix5_Riproporziono_Elettrico_Da_Fotovoltaico
            ' divides the MJ unit loads by it, so it must stay in MJ.
            sb.Append("Q_Phv_el_in [MJ]: ") : sb.AppendLine(CStr(sfp.CaricoElettricoMensile(mese + 1)))

            'Qui trasferisco in kwh quindi divido per 3.6
            sfp.CaricoElettricoMensile(mese + 1) /= 3.6

            sb.AppendLine(String.Empty)
        Next

        sfp.CaricoEl_Convenevlarix = True

        'Calcolo il valore dell'energia prodotta mensile da fotovoltaico da riproporzionare sull'UI (valore che distribuirò sulle UI)
        sfp.Calcola()

        '22/08/2016
        '3 - Se arrivo ad Epix con il calcolo attivato il download del foglio Excel utilizzato per l'assegnazione del carico solare fotovoltaico,
        'lo svuoto perchè altrimenti accade il problma di cui alla issue 115-1
        If SvuotatoSFPRip Then
            ' Puts the minimum-area flag back to the value it had before the recompute.
            sfp.boolCalcolaAreaMinimaNecessaria = UnaVoltaTrovatoNelloSvuotoSFPRip
        End If

        '17/04/2019
        If Not StoCalcolandoConComuneTRENTO AndAlso Not StoCalcolandoConComuneTORINO Then
            ' The recomputed archive object is saved unless StoCalcolandoConComuneTRENTO or
            ' StoCalcolandoConComuneTORINO is set.
            sfp.Salva()
        End If

        'riporto tra le problematiche di Epix l'esito del ricalcolo dei sfp avvenuto a terra
        If Not ChiamatoDaSolareFotovoltaico Then
            ' When ChiamatoDaSolareFotovoltaico is set, neither problems nor production flow back.
            ' Otherwise each problem from the archive object's recompute is copied into this
            ' calculation's list and marked as a calculation error.
            If sfp.gestioneProblematiche.Count > 0 Then
                For Each errore In sfp.gestioneProblematiche
                    Dim err As New clErrore
                    err.Categoria = errore.Categoria
                    err.Descrizione = errore.Descrizione
                    err.Grave = errore.Grave
                    err.ErroreDiCalcolo = True
                    Me.gestioneProblematiche.Add(err)

                    err = Nothing
                Next
            End If
            sb.AppendLine(String.Empty)
            sb.AppendLine("-Solare Fotovoltaico passa i dati a Epix-")
            ' Each month's production is converted from kWh back to MJ and then shared among the
            ' served units, one service at a time.
            For mese As Integer = 0 To 11
                sb.Append("Mese: ") : sb.AppendLine(MonthName(mese + 1))
                'Trasformo la produzione da kWh in MJ
                SolareFotovoltaico.out.Q_Phv_el_out(mese) = sfp.EnergiaCaptataConvertita(mese + 1) * 3.6

                'qui faccio lo scaling in base alla percentuale richiesta
                Dim PercentualeEnergiaProdotta As Double
                ' In minimum-area mode only a tenth of the production is passed on. Example: 500
                ' MJ becomes 50 MJ.
                If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.AREA_MINIMA_NECESSARIA Then
                    PercentualeEnergiaProdotta = 0.1
                    SolareFotovoltaico.out.Q_Phv_el_out(mese) = SolareFotovoltaico.out.Q_Phv_el_out(mese) * PercentualeEnergiaProdotta
                End If

                sb.Append("Q Phv el out totale prodotto da fotovoltaico [MJ]:") : sb.AppendLine(CStr(SolareFotovoltaico.out.Q_Phv_el_out(mese)))
                If SolareFotovoltaico.DiPartiComuni Then
                    sb.AppendLine("-Pannello di parti comuni: NON devo riproporzionare il dato sulle UI-")
                Else
                    sb.AppendLine("-Devo riproporzionare il dato sulle UI servite-")
                End If
                sb.AppendLine(String.Empty)
                ' Heating and hot water are always shared; the other four services only when the
                ' building has that plant.
                For Each UI In Edificio.UnitàImmobiliari
                    If SolareFotovoltaico.ServeUI(UI.GUID) Then
                        sb.Append("Riproporziono su: ") : sb.AppendLine(UI.Nome)
                        Epix5_Riproporziono_Elettrico_Da_Fotovoltaico(UI, mese, SolareFotovoltaico, clDati.E_SINGOLO_SERVIZIO.H, sb)
                        Epix5_Riproporziono_Elettrico_Da_Fotovoltaico(UI, mese, SolareFotovoltaico, clDati.E_SINGOLO_SERVIZIO.W, sb)
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                            Epix5_Riproporziono_Elettrico_Da_Fotovoltaico(UI, mese, SolareFotovoltaico, clDati.E_SINGOLO_SERVIZIO.C, sb)
                        End If
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                            Epix5_Riproporziono_Elettrico_Da_Fotovoltaico(UI, mese, SolareFotovoltaico, clDati.E_SINGOLO_SERVIZIO.L, sb)
                        End If
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                            Epix5_Riproporziono_Elettrico_Da_Fotovoltaico(UI, mese, SolareFotovoltaico, clDati.E_SINGOLO_SERVIZIO.V, sb)
                        End If
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                            Epix5_Riproporziono_Elettrico_Da_Fotovoltaico(UI, mese, SolareFotovoltaico, clDati.E_SINGOLO_SERVIZIO.T, sb)
                        End If
                    End If
                Next
                sb.AppendLine(String.Empty)
            Next

        End If

        'Prendo dai dati del fotovoltaico la potenza di picco
        SolareFotovoltaico.out.Pnph = sfp.WPicco

        ' The storage value is capacity times the number of units; with no storage object it is
        ' zero.
        If Not sfp.Accumulo Is Nothing Then
            SolareFotovoltaico.out.PnpBatt = sfp.Accumulo.Capacita * sfp.Accumulo.Numero
        Else
            SolareFotovoltaico.out.PnpBatt = 0
        End If

        'Distruggo cl_SolarePHV
        sfp = Nothing

        'Scrivo il foglio di testo
        swrScriviTXT(String.Concat("PannelloSolareFotovoltaico_", SolareFotovoltaico.Nome), sb.ToString)

        'Pulisco
        sb.Clear() : sb = Nothing

    End Sub

    ''' <summary>
    ''' Adds to one service of one unit its part of a panel's production for one month. The part is
    ''' the service's gross load times the panel's fraction for the unit, divided by the panel's
    ''' input load for that month. Example: a service load of 90 MJ, fraction 0.5 and Q_Phv_el_in
    ''' 180 give 0.25; with 400 MJ produced, 100 MJ is added.
    ''' </summary>
    Private Sub Epix5_Riproporziono_Elettrico_Da_Fotovoltaico(ByRef UI As Termolog.Archivi.Edificio.UnitàImmobiliare, ByVal nMese As Integer, ByVal SolareFotovoltaico As cl_SolareFotovoltaico, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByRef sb As Text.StringBuilder)

        On Error Resume Next

        Dim Fotovoltaico As Archivi.Edificio.clUI_OUTPUT_Phv_PerServizio = Nothing

        ' Picks the unit's output record for the requested service; each service has its own
        ' record.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Fotovoltaico = UI.outPhv_H_2013
                sb.AppendLine("== H ==")
            Case clDati.E_SINGOLO_SERVIZIO.W
                Fotovoltaico = UI.outPhv_W_2013
                sb.AppendLine("== W ==")
            Case clDati.E_SINGOLO_SERVIZIO.C
                Fotovoltaico = UI.outPhv_C_2013
                sb.AppendLine("== C ==")
            Case clDati.E_SINGOLO_SERVIZIO.L
                Fotovoltaico = UI.outPhv_L_2013
                sb.AppendLine("== L ==")
            Case clDati.E_SINGOLO_SERVIZIO.V
                Fotovoltaico = UI.outPhv_V_2013
                sb.AppendLine("== V ==")
            Case clDati.E_SINGOLO_SERVIZIO.T
                Fotovoltaico = UI.outPhv_T_2013
                sb.AppendLine("== T ==")
        End Select

        ' A service with no load in the month receives nothing, and only its header line is
        ' logged.
        If Fotovoltaico.Qel_AlLordo_Phv(nMese) > 0 Then

            Dim Qel_Phv_out As Double = 0.0

            'Controllo se il Fotovoltaico asservisce un servizio della UI e nel caso in cui lo faccia lo sommo
            'restituendo quello che sono riuscito a ridistribuire rispetto al caso blocca.
            If SolareFotovoltaico.DiPartiComuni Then
                'Se il fotovoltaico è di parti comuni l'energia immessa in rete è nulla sulla UI
                'in quanto sarà utilizzata nelle PdC al servizio delle prti comuni o dalle PdC al servizio della rete del teleriscaldamento
                Qel_Phv_out = 0.0
            Else
                Dim fattoreProporzione As Double = (Fotovoltaico.Qel_AlLordo_Phv(nMese) * SolareFotovoltaico.out.FattorePnphUI(UI.GUID)) / SolareFotovoltaico.out.Q_Phv_el_in(nMese)
                'TERMOLOG - Parti Comuni
                Qel_Phv_out = SolareFotovoltaico.out.Q_Phv_el_out(nMese) * fattoreProporzione

                sb.Append("fattoreProporzione: ") : sb.AppendLine(CStr(fattoreProporzione))

            End If

            ' The value is added rather than assigned, so contributions from several panels, and
            ' from wind plants, to the same service and month sum up.
            Fotovoltaico.Qel_Phv_out(nMese) += Qel_Phv_out
            sb.Append("Qel_Phv_out [MJ]: ") : sb.AppendLine(CStr(Qel_Phv_out))


            sb.AppendLine(String.Empty)

        End If

    End Sub

    ''' <summary>
    ''' Shares each month's production of a wind plant among the units in its listGUID_UI, one
    ''' service at a time. Unlike the photovoltaic path, nothing is recomputed here: the two header
    ''' sections only write trace text, and out.Q_Phv_el_out is read as it already stands.
    ''' </summary>
    Private Sub Epix5_MiniEolico(ByRef MiniEol As cl_MiniEolico)

        On Error Resume Next

        Dim sb As New Text.StringBuilder

        sb.AppendLine("Minieolico: kWh - Epix: MJ")
        sb.AppendLine(String.Empty)

        'Qui mando a ricalcolare l'impianto Minieolico con la nuova assegnazione del carico termico e l'area
        sb.AppendLine("-Epix passa i dati al Minieolico-")
        sb.AppendLine(String.Empty)

        sb.AppendLine("-Minieolico passa i dati a Epix-")
        For mese As Integer = 0 To 11
            sb.Append("Mese: ") : sb.AppendLine(MonthName(mese + 1))

            'qui faccio lo scaling in base alla percentuale richiesta
            Dim PercentualeEnergiaProdotta As Double
            ' The minimum-area scaling factor here is 1.0, so the values stay as they are.
            If CosaCalcolo = ClGlobal.E_COSA_CALCOLO.AREA_MINIMA_NECESSARIA Then
                PercentualeEnergiaProdotta = 1.0
                MiniEol.out.Q_Phv_el_out(mese) = MiniEol.out.Q_Phv_el_out(mese) * PercentualeEnergiaProdotta
            End If

            sb.Append("Q Phv el out totale prodotto da minieolico [MJ]:") : sb.AppendLine(Format(MiniEol.out.Q_Phv_el_out(mese), "#,##0.00"))
            sb.AppendLine("-Devo riproporzionare il dato sulle UI servite-") : sb.AppendLine(String.Empty)

            ' The plant's input is rebuilt each month as the plain sum of the listed units' gross
            ' loads, with no per-plant fraction. It has to be complete before any unit is served,
            ' hence two loops. Example: units with 150 and 50 MJ give 200.
            MiniEol.out.Q_Phv_el_in(mese) = 0
            For Each UI_GUID As String In MiniEol.listGUID_UI
                Dim UnitaImmobiliare As Archivi.Edificio.UnitàImmobiliare = Edificio.UnitàImmobiliari.Find(UI_GUID)

                MiniEol.out.Q_Phv_el_in(mese) += UnitaImmobiliare.outPhv_Qel_AlLordo_Phv(mese)

            Next
            For Each UI_GUID As String In MiniEol.listGUID_UI
                Dim UnitaImmobiliare As Archivi.Edificio.UnitàImmobiliare = Edificio.UnitàImmobiliari.Find(UI_GUID)
                sb.Append("Riproporziono su: ") : sb.AppendLine(UnitaImmobiliare.Nome)
                ' The service rule is the same as for panels: H and W always, the rest only when
                ' the building has that plant.
                Epix5_Riproporziono_Elettrico_Da_MiniEolico(UnitaImmobiliare, mese, MiniEol, clDati.E_SINGOLO_SERVIZIO.H, sb)
                Epix5_Riproporziono_Elettrico_Da_MiniEolico(UnitaImmobiliare, mese, MiniEol, clDati.E_SINGOLO_SERVIZIO.W, sb)
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    Epix5_Riproporziono_Elettrico_Da_MiniEolico(UnitaImmobiliare, mese, MiniEol, clDati.E_SINGOLO_SERVIZIO.C, sb)
                End If
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                    Epix5_Riproporziono_Elettrico_Da_MiniEolico(UnitaImmobiliare, mese, MiniEol, clDati.E_SINGOLO_SERVIZIO.L, sb)
                End If
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                    Epix5_Riproporziono_Elettrico_Da_MiniEolico(UnitaImmobiliare, mese, MiniEol, clDati.E_SINGOLO_SERVIZIO.V, sb)
                End If
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                    Epix5_Riproporziono_Elettrico_Da_MiniEolico(UnitaImmobiliare, mese, MiniEol, clDati.E_SINGOLO_SERVIZIO.T, sb)
                End If
            Next
            sb.AppendLine(String.Empty)

        Next

        swrScriviTXT(String.Concat("MiniEolico_", MiniEol.Nome), sb.ToString)

        'Pulisco
        sb.Clear() : sb = Nothing


    End Sub

    ''' <summary>
    ''' Adds to one service of one unit its share of a wind plant's monthly production, in
    ''' proportion to the service's gross load over the plant's input. Example: a service load of 50
    ''' MJ over an input of 200 MJ gives 0.25; with 80 MJ produced, 20 MJ is added.
    ''' </summary>
    Private Sub Epix5_Riproporziono_Elettrico_Da_MiniEolico(ByRef UI As Termolog.Archivi.Edificio.UnitàImmobiliare, ByVal nMese As Integer, _
                                                           ByVal MiniEol As cl_MiniEolico, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByRef sb As Text.StringBuilder)

        On Error Resume Next

        Dim Fotovoltaico As Archivi.Edificio.clUI_OUTPUT_Phv_PerServizio = Nothing

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Fotovoltaico = UI.outPhv_H_2013
                sb.AppendLine("== H ==")
            Case clDati.E_SINGOLO_SERVIZIO.W
                Fotovoltaico = UI.outPhv_W_2013
                sb.AppendLine("== W ==")
            Case clDati.E_SINGOLO_SERVIZIO.C
                Fotovoltaico = UI.outPhv_C_2013
                sb.AppendLine("== C ==")
            Case clDati.E_SINGOLO_SERVIZIO.L
                Fotovoltaico = UI.outPhv_L_2013
                sb.AppendLine("== L ==")
            Case clDati.E_SINGOLO_SERVIZIO.V
                Fotovoltaico = UI.outPhv_V_2013
                sb.AppendLine("== V ==")
            Case clDati.E_SINGOLO_SERVIZIO.T
                Fotovoltaico = UI.outPhv_T_2013
                sb.AppendLine("== T ==")
        End Select

        ' Stays zero when the plant's input is zero, so nothing is added then.
        Dim fattoreProporzione As Double
        If Fotovoltaico.Qel_AlLordo_Phv(nMese) > 0 Then

            'Controllo se il MiniEol asservisce un servizio della UI e nel caso in cui lo faccia lo sommo
            'restituendo quello che sono riuscito a ridistribuire rispetto al caso blocca.
            If MiniEol.out.Q_Phv_el_in(nMese) <> 0.0 Then
                fattoreProporzione = Fotovoltaico.Qel_AlLordo_Phv(nMese) / MiniEol.out.Q_Phv_el_in(nMese)
            End If

            ' Wind output goes into the same Qel_Phv_out field as photovoltaic output and adds to
            ' it.
            Fotovoltaico.Qel_Phv_out(nMese) += MiniEol.out.Q_Phv_el_out(nMese) * fattoreProporzione

            ' Only plants of type MINIEOLICO also record their part separately. That field is
            ' assigned, so a second such plant in the same month replaces the value rather than
            ' adding to it.
            If MiniEol.Tipo = cl_MiniEolico.E_TIPO.MINIEOLICO Then
                Fotovoltaico.Qel_Eol_out(nMese) = MiniEol.out.Q_Phv_el_out(nMese) * fattoreProporzione
            End If

            sb.Append("fattoreProporzione: ") : sb.AppendLine(CStr(fattoreProporzione))
            ' Logs the accumulated value of the field, not only this plant's part.
            sb.Append("Qel_Phv_out [MJ]: ") : sb.AppendLine(CStr(Fotovoltaico.Qel_Phv_out(nMese)))
            sb.AppendLine(String.Empty)

        End If

    End Sub

    ''' <summary>
    ''' Runs the generation output contributions for heating, hot water and, if the building has a
    ''' cooling plant, cooling. It then adds the solar-thermal contribution unless only the envelope
    ''' is calculated.
    ''' </summary>
    Private Sub Epix5_Contributi_Uscita()

        On Error Resume Next

        Epix5_H_Contributi_Uscita_Generazione_SistemiImpiantistici()
        Epix5_W_Contributi_Uscita_Generazione_SistemiImpiantistici()
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            Epix5_C_Contributi_Uscita_Generazione_SistemiImpiantistici()
        End If


        If CosaCalcolo <> ClGlobal.E_COSA_CALCOLO.SOLO_INVOLUCRO Then
            'Energia termica utile prodotta dai collettori solari
            Epix5_CentraliTermiche_Contributi_Uscita_Generazione_Fabbisogno_Energia_Uscita_Solare_Termico()

        End If

    End Sub


End Class
