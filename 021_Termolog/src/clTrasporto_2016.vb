''' <summary>
''' Computes the energy demand of a building's lifts, escalators and moving walkways, and goods
''' lifts, and spreads it over the non-residential heated zones as a monthly transport load in
''' outTRA. Each Fabbisogno method follows the same path. It turns every installed unit into a daily
''' demand from table lookups and formulas, and stores twelve monthly values on the unit. It adds
''' the yearly total to each building unit listed in the unit's GUID_UI, then gives each
''' non-residential zone an area-weighted share of that total. CaricaDati fills the shared
''' ZoneRiscaldate collection that every other method reads, and CalcolaTutto stops early when no
''' zone is non-residential.
''' </summary>
Public Class clTrasporto_2016
    Inherits clTrasporto
    ''' <summary>
    ''' Clears the transport output of every loaded zone so that values from an earlier run do not
    ''' leak into zones whose unit gets no demand, because the Fabbisogno methods only overwrite
    ''' QTrasp when a matching demand exists.
    ''' </summary>
    Protected Overrides Sub Azzera()
        On Error Resume Next
        For Each zRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            zRiscaldata.outTRA.Azzera()
        Next
    End Sub
    ''' <summary>
    ''' Computes a daily demand per lift from the lift's data and lookup tables. It scales that to
    ''' twelve monthly values on the lift, adds the yearly sum to each building unit the lift
    ''' serves, and then writes each non-residential zone's monthly share into outTRA.QTrasp.
    ''' </summary>
    Protected Overrides Sub Fabbisogno_Ascensori()
        ' With Resume Next, a failing lookup, a missing dictionary key or a null unit does not
        ' abort the method. The statement is skipped and the calculation goes on with whatever
        ' value the target already held.
        On Error Resume Next
        ' With no lifts, nothing is written and the zones keep the values set by Azzera.
        If Edificio.Trasporto_Ascensori.Count = 0 Then Exit Sub

        Dim NumCorse As Single
        Dim ClasCarico As String
        Dim FrazCorsa, P As Single
        Dim Bil As Single
        Dim Npers As Integer
        Dim cMedSupporto, CoeffBil, CoeffRecSal, CoeffRecDisc As Single
        Dim Inverter As Integer
        Dim ClassVel As Integer
        Dim ClasseEfficienza As String
        Dim effGlobale As Single
        Dim PerditaWp As Single
        Dim ClasseEnergetica As String
        Dim en_quadro As Single
        Dim en_segn As Single
        Dim Eclas, En, Ea As Single

        Dim Wb As Single
        Dim Wsupp As Single
        Dim Wsegn As Single
        Dim Fabb_Tot As Single
        Dim Sconto As Single

        Dim KWhTot As Single

        Dim GUIDArr() As String

        ' Progress feedback runs only when mostraStato is set. DoEvents lets the form repaint
        ' during the long calculation.
        If mostraStato Then
            'sta facendo una sola specifica fabbisogno
            frm.lblStato.Text = My.Resources.Trasporto_Ascensori
            frm.ProgressBar1.Value += 1
            frm.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If


        ' swrScrivi is a shared field, and each Fabbisogno method opens its own file with append
        ' set to False, so every run overwrites the previous log of the same name.
        If AbilitaTXT Then
            Dim nometxt As String = CreaNomeTxt("Trasporto_Ascensori")

            swrScrivi = New System.IO.StreamWriter(nometxt & ".txt", False)
        End If

        'calcolo supTotale per calcolare il contributo della SupuTile della zRiscalade
        SupUtileTotale = 0#
        ' Only non-residential zones count. In Una_Unita_Immobiliare mode, only zones of the
        ' selected unit are summed. The total is only written to the log; the zone shares further
        ' down use the per-unit sums in supUtileGuidUI instead.
        For Each zRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If zRiscaldata.E_Residenziale = False Then
                Select Case QuantoCalcolo
                    Case Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, Archivi.ClGlobal.E_QUANTO_CALCOLO.PER_UI_NO_LOCALE_RESIDENZIALE
                        SupUtileTotale += zRiscaldata.SupUtile
                    Case Archivi.ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                        If zRiscaldata.GUID_UI = GUID Then SupUtileTotale += zRiscaldata.SupUtile
                End Select
            End If
        Next

        If AbilitaTXT Then
            swrScrivi.WriteLine("SupUtile totale: " & SupUtileTotale)
            swrScrivi.WriteLine("")
        End If

        ' in questo semplice modello il fabbisogno è uguale in tutti i mesi
        Dim Eserc As Single = 0.0F

        ' Keyed by building unit GUID, it holds the yearly demand of all lifts serving that unit.
        ' A lift listed under two units adds its full total to both, not half to each.
        Dim Fabb_GUID As New Dictionary(Of String, Single)
        ' Demand is per lift record. Eserc stays 0, so it adds nothing to Fabb_Tot.
        For Each Elem As Archivi.Ascensore In Edificio.Trasporto_Ascensori
            'Numero di corse annue
            NumCorse = Archivi.Ascensore.GetNumCorse(Elem.DestinazioneUso)

            ' chiave per framento corsa 
            ClasCarico = String.Format("{0}.{1}", (CInt(Elem.DestinazioneUso) + 1).ToString, (CInt(Elem.N_stop) + 1).ToString)
            ' The enum values are shifted by one to form 1-based table keys. For example, use 0
            ' and stop class 2 give the key "1.3".
            FrazCorsa = Archivi.Ascensore.GetFrazioneCorsa(ClasCarico)

            P = IIf(Elem.Tipologia = Archivi.Ascensore.E_TIPOLOGIA.IMPIANTI_IDRAULICI, 0, Elem.P)

            ' Balance term: a hydraulic lift gives 1, a lift without a counterweight gives 0.3,
            ' and any other lift gives 0. IIf evaluates every argument and returns Object, so the
            ' result is converted back to Single.
            Bil = IIf(Elem.Tipologia = Archivi.Ascensore.E_TIPOLOGIA.IMPIANTI_IDRAULICI, 1, IIf(Elem.PresenzaMassaBilanciamento = Archivi.Ascensore.E_MASSA_BILANCIAMENTO.SENZA_MASSA, 0.3, 0))

            ' Npers is the capacity class derived from the rated load. It selects the average load
            ' factor and forms the first field of ClasseEnergetica.
            Npers = Archivi.Ascensore.GetClassificazionePerPortata(Elem.P)

            cMedSupporto = Archivi.Ascensore.GetCaricoMedioSupporto(Npers)
            CoeffBil = Archivi.Ascensore.GetCoeffBilanciamento(Elem.Tipologia)

            CoeffRecSal = Archivi.Ascensore.GetCoeffRecuperoSalita(Elem.Tipologia)
            CoeffRecDisc = Archivi.Ascensore.GetCoeffRecuperoDiscesa(Elem.Tipologia)

            ' Inverter is coded 1 when present and 2 when absent, because it becomes part of the
            ' lookup keys, not because it is a multiplier.
            Inverter = IIf(Elem.PresenzaInverter, 1, 2)
            ClassVel = Archivi.Ascensore.GetClassificazionePerVelocita(Elem.DestinazioneUso)

            ClasseEfficienza = String.Format("{0}.{1}.{2}.{3}", (CInt(Elem.Tipologia) + 1).ToString, (CInt(Elem.PresenzaArgano) + 1).ToString, Inverter.ToString, ClassVel.ToString)
            effGlobale = Archivi.Ascensore.GetEffGlobale(ClasseEfficienza)

            PerditaWp = Archivi.Ascensore.GetFabbQuadro(Elem.TipologiaComando)

            ' Key for the standby demand of the control panel, built from the capacity class,
            ' speed class and inverter code, such as "4.3.1".
            ClasseEnergetica = String.Format("{0}.{1}.{2}", Npers.ToString, ClassVel.ToString, Inverter.ToString)
            en_quadro = Archivi.Ascensore.GetFabbEnQuadro(ClasseEnergetica)

            en_segn = Archivi.Ascensore.GetFabbEnSegnalazione(Elem.TipologiaIlluminazione)

            'valutazione attività in 1 corsa
            Eclas = FrazCorsa * Elem.h
            ' Per-unit energy factor. For example, Bil 0, cMedSupporto 0.5 and CoeffBil 0.5 make
            ' the first bracket 1. It is then scaled by the recovery difference and 9.81, and
            ' divided by twice the global efficiency times 3.6. A zero efficiency from a failed
            ' lookup gives an infinite float, not an error.
            En = (1.0F - Bil + (cMedSupporto - CoeffBil)) * (CoeffRecSal - CoeffRecDisc) * 9.81 / (2.0F * effGlobale * 3.6)
            Ea = Elem.P * Eclas * 2 * En
            ' The factor 2 in Ea and the /2 here cancel, so Wb equals P × FrazCorsa × h × En ×
            ' NumCorse / 1e6.
            Wb = Ea / 2 * NumCorse / 1000000.0

            Wsupp = PerditaWp + en_quadro

            ' When the landing lights switch off while idle, only a tenth of the signalling demand
            ' is counted.
            Wsegn = IIf(Elem.SpegimentoIlluminazioneInSosta, 0.1, 1) * en_segn

            'sconto nel caso di più ascensori della stessa tipologia
            If Elem.Nasc > 1 Then
                ' Lifts in a group share trips when they have collective control, so the travel
                ' demand is cut to 85%; without it, the demand is raised to 115%.
                If Elem.ManovraCollettiva Then
                    Sconto = 0.85
                Else
                    Sconto = 1.15
                End If
            Else
                Sconto = 1.0
            End If

            ' Everything is multiplied by the number of identical lifts. For example, Nasc 2 with
            ' collective control, Wb 1.0, Wsupp 0.2 and Wsegn 0.1 gives 2 × (0.85 + 0.3) = 2.3 per
            ' day.
            Fabb_Tot = Elem.Nasc * (Sconto * Wb + Wsupp + Wsegn + Eserc)

            KWhTot = 0.0F
            For m As Integer = 0 To 11
                ' Because 2010 is not a leap year, the twelve months sum to 365 days. A daily
                ' Fabb_Tot of 2.3 gives 31 × 2.3 × 3.6 = 256.68 for January. The factor 3.6
                ' matches the MJ unit the log uses for QTrasp.
                Elem.Fabb(m) = DateTime.DaysInMonth(2010, m + 1) * Fabb_Tot * 3.6
                KWhTot += Elem.Fabb(m)
            Next

            'scorro tutti i GUID_UI dell'elemento trasporto e faccio la sommatoria del fabbisogno
            GUIDArr = Elem.GUID_UI.Split("|"c)
            ' GUID_UI lists the served units separated by "|". A value such as "A|B|" yields an
            ' empty last entry, which is skipped.
            For g As Integer = 0 To GUIDArr.Length - 1
                If GUIDArr(g) = "" Then Continue For

                ' Repeated units accumulate, so two lifts serving unit A store the sum of both
                ' yearly totals under A.
                If Fabb_GUID.ContainsKey(GUIDArr(g)) Then
                    Fabb_GUID(GUIDArr(g)) += KWhTot
                Else
                    Fabb_GUID.Add(GUIDArr(g), KWhTot)
                End If
            Next
        Next

        ' Total area per building unit counts every loaded zone of that unit, residential ones
        ' included, so a non-residential zone's share is taken over the whole unit.
        Dim supUtileGuidUI As New Dictionary(Of String, Single)
        'calcolo la somma delle SupUtile per Guid_UI
        For Each ELem As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
            Dim _SupUtileTotale As Single = 0.0F
            For Each zRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                If zRiscaldata.GUID_UI = ELem.GUID Then
                    _SupUtileTotale += zRiscaldata.SupUtile
                End If
            Next
            ' A duplicate unit GUID makes Add throw. Under Resume Next the first total is kept.
            supUtileGuidUI.Add(ELem.GUID, _SupUtileTotale)
        Next

        ' una volta ottenuto il fabbisogno annuo, lo si assegna ad ogni zona
        For Each zRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            ' Residential zones get no transport load and keep their reset values.
            If Not zRiscaldata.E_Residenziale Then
                Dim UI As Archivi.Edificio.UnitàImmobiliare = Edificio.UnitàImmobiliari.Find(zRiscaldata.GUID_UI)
                Dim QuotaTrasporto As Single = UI.Dati_Aggiuntivi.QuotaTraporto
                ' Share equals the zone's area divided by its unit's area, times the unit's
                ' transport quota, rounded to 3 decimals. For example, 60 m² in a 200 m² unit with
                ' quota 0.5 gives 0.15. A unit with zero total area yields NaN or infinity rather
                ' than an exception.
                zRiscaldata.outTRA.frazioneZona = Math.Round(zRiscaldata.SupUtile / supUtileGuidUI(zRiscaldata.GUID_UI) * QuotaTrasporto, 3)

                If AbilitaTXT Then
                    swrScrivi.WriteLine("Zona riscaldata: " & zRiscaldata.Descrizione & " - S Utile:" & zRiscaldata.SupUtile)
                    swrScrivi.WriteLine("")
                    swrScrivi.WriteLine("Quota Traporto UI: " & QuotaTrasporto)
                    swrScrivi.WriteLine("frazioneZona: " & zRiscaldata.outTRA.frazioneZona)
                    swrScrivi.WriteLine("")
                End If

                For m As Integer = 0 To 11
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("Mese: " & MonthName(m + 1, False))
                    End If

                    ' Spreads the unit's yearly total by calendar days. Share 0.15 with a unit
                    ' total of 1000 gives January 0.15 × 1000 × 31/365 ≈ 12.74. A unit with no
                    ' transport demand leaves QTrasp(m) as it was.
                    If Fabb_GUID.ContainsKey(zRiscaldata.GUID_UI) Then
                        zRiscaldata.outTRA.QTrasp(m) = zRiscaldata.outTRA.frazioneZona * Fabb_GUID(zRiscaldata.GUID_UI) * DateTime.DaysInMonth(2010, m + 1) / 365
                    End If
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("QTrasp [MJ]: " & zRiscaldata.outTRA.QTrasp(m))
                    End If

                    If AbilitaTXT Then
                        swrScrivi.WriteLine("")
                    End If
                Next

                If AbilitaTXT Then
                    ' Written after all twelve months are filled, so the seasonal value reflects
                    ' this run's monthly values.
                    swrScrivi.WriteLine("QTrasp_Stagionale [MJ]: " & zRiscaldata.outTRA.QTrasp_Stagionale)
                    swrScrivi.WriteLine("")
                End If
            End If
        Next

        If AbilitaTXT Then
            ' Closing the writer here flushes the log. The next method reopens swrScrivi with its
            ' own file name.
            swrScrivi.Close()
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the lift method, but for escalators and moving walkways. The daily demand here
    ''' comes from fixed physical constants and an interpolated drive power instead of lift tables,
    ''' and it is not multiplied by a unit count.
    ''' </summary>
    Protected Overrides Sub Fabbisogno_ScaleMobili()
        On Error Resume Next
        If Edificio.Trasporto_ScaleMobili.Count = 0 Then Exit Sub

        ' gt, qp and Hamm enter only the travel term Ef_En. Cl enters only the standing term
        ' EpS_Arr.
        Dim gt As Single = 9.81F   '[m/s2] GT accelerazione gravitazione
        Dim Cl As Single = 0.2F    '[W/h m] Cl: perdita per attrito
        Dim Ci As String = 0.3     '[] Ci mancanza di contrappeso
        Dim qp As Single = 75.0F   '[kg/pass] persona Standard
        Dim Hamm As Single = 0.75F

        'per i sentieri mobili 0,05 m per i tapis roulant
        Dim gammas As Single = 0.05F

        Dim NumCorse As Integer
        Dim CodifHmin, CodifHmax As Single
        Dim PHmin, PHmax As Single
        Dim HMin, HMax As Single

        Dim Ef_Aut As String
        Dim EpS_Arr As Single
        Dim SconUtenteS As Single
        Dim Ef_Arr As Single
        Dim Ef_En As Single
        Dim Ef_E_altri_d As Single

        Dim Fabb_Tot As Single
        Dim KWhTot As Single

        Dim GUIDArr() As String

        If mostraStato Then
            'solo se sta facendo solo una specifica fabbisogno
            frm.lblStato.Text = "Trasporto - Scale mobili"
            frm.ProgressBar1.Value += 1
            frm.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If
        If AbilitaTXT Then
            Dim nometxt As String = CreaNomeTxt("Trasporto_ScaleMobili")

            swrScrivi = New System.IO.StreamWriter(nometxt & ".txt", False)
        End If

        'calcolo supTotale per calcolare il contributo della SupuTile della zRiscalade
        SupUtileTotale = 0#
        For Each zRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If zRiscaldata.E_Residenziale = False Then
                Select Case QuantoCalcolo
                    Case Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, Archivi.ClGlobal.E_QUANTO_CALCOLO.PER_UI_NO_LOCALE_RESIDENZIALE
                        SupUtileTotale += zRiscaldata.SupUtile
                    Case Archivi.ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                        If zRiscaldata.GUID_UI = GUID Then SupUtileTotale += zRiscaldata.SupUtile
                End Select
            End If
        Next

        If AbilitaTXT Then
            swrScrivi.WriteLine("SupUtile totale: " & SupUtileTotale)
            swrScrivi.WriteLine("")
        End If

        ' in questo semplice modello il fabbisogno è uguale in tutti i mesi
        Dim Eserc As Single = 0.0F

        Dim Fabb_GUID As New Dictionary(Of String, Single)
        For Each Elem As Archivi.ScalaMobile In Edificio.Trasporto_ScaleMobili
            'Numero di corse annue
            NumCorse = Archivi.ScalaMobile.GetNumCorse(Elem.DestinazioneUso)

            'valore codifica inferiore
            CodifHmin = Archivi.ScalaMobile.CodificaPerClasIIFInf(Elem.Tipologia, Elem.h, Elem.l)
            'valore codifica superiore = + 1
            CodifHmax = CodifHmin + 1


            PHmin = Archivi.ScalaMobile.PotenzaPiuBassaPerInterpolazione(Elem.Tipologia, CodifHmin)
            ' The two table rows bracketing the unit's size class supply the power and height
            ' points between which the drive power is interpolated for the actual rise h.
            PHmax = Archivi.ScalaMobile.PotenzaPiuAltaPerInterpolazione(Elem.Tipologia, CodifHmax)

            'valore numerico dell'altezza inferiore
            HMin = Archivi.ScalaMobile.AltezzaPiuBassaPerInterpolazione(Elem.Tipologia, CodifHmin)
            HMax = Archivi.ScalaMobile.AltezzaPiuAltaPerInterpolazione(Elem.Tipologia, CodifHmax)

            'potenza dell'impianto valutata con interpolazione
            Dim PtotScaleMobili As String = Archivi.ScalaMobile.PotenzaImpianto(Elem.Tipologia, Elem.h, Elem.l, Elem.Vintorno05, Elem.Wcsc, PHmin, PHmax, HMin, HMax)

            ' Standing losses grow linearly with the rise: 0.2 × h, so a 5 m rise gives 1.0.
            EpS_Arr = Cl * Elem.h
            Ef_Aut = Elem.tAutod * Ci
            ' The standby-time share counts half the installed power, while the other-time share
            ' on the next line counts it in full.
            SconUtenteS = Elem.tBvd * PtotScaleMobili / 2
            Ef_E_altri_d = Elem.tAvd * PtotScaleMobili

            ' The 0.5 factor applies only above 10000 runs a year, and only the downward mode of
            ' escalators and inclined walkways uses it.
            Dim ScontoUtentiNonTrascurabiliScaleMobili As Single = IIf(NumCorse <= 10000, 0, 0.5)

            ' Weight force of one standard 75 kg passenger times the yearly runs. For example,
            ' 10000 runs give 10000 × 75 × 9.81 = 7,357,500.
            Ef_Arr = NumCorse * qp * gt

            ' Escalators and inclined walkways use the rise h with the slope alfa converted from
            ' degrees. Upward travel divides by Hamm, while downward travel multiplies by Hamm and
            ' the user factor, so at 10000 runs or fewer the downward term is 0. Horizontal
            ' walkways use the length l. Example: upward, 10000 runs, h 5 and alfa 30° give
            ' 7,357,500 × 5 × (1 + 0.05/0.577) / 0.75 / 3.6e6 ≈ 14.8. IIf evaluates every branch,
            ' so all three expressions are computed each time.
            Ef_En = IIf(Elem.Tipologia = Archivi.ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE Or Elem.Tipologia = Archivi.ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_INCLINATO, IIf(Elem.TipoFunzionamento = Archivi.ScalaMobile.E_TIPO_FUNZIONAMENTO_SCALAMOBILE.IN_SALITA, Ef_Arr * Elem.h * (1 + gammas / Math.Tan(Elem.alfa * Math.PI / 180)) / Hamm / 3600000, Ef_Arr * Elem.h * Hamm * ScontoUtentiNonTrascurabiliScaleMobili * (-1 + gammas / Math.Tan(Elem.alfa * Math.PI / 180)) / 3600000), Ef_Arr * Elem.l * gammas / Hamm / 3600000)

            ' The daily total adds the unit's extra demand E_altri_d directly, without any
            ' multiplier.
            Fabb_Tot = EpS_Arr + Ef_Aut + SconUtenteS + Ef_E_altri_d + Ef_En + Elem.E_altri_d

            KWhTot = 0.0F
            For m As Integer = 0 To 11
                ' Monthly and yearly values follow the same day-count rule as for lifts.
                Elem.Fabb(m) = DateTime.DaysInMonth(2010, m + 1) * Fabb_Tot * 3.6
                KWhTot += Elem.Fabb(m)
            Next

            'scorro tutti i GUID_UI dell'elemento trasporto e faccio la sommatoria del fabbisogno
            GUIDArr = Elem.GUID_UI.Split("|"c)
            ' Escalator totals are accumulated per served unit exactly as lift totals are, in a
            ' dictionary local to this method.
            For g As Integer = 0 To GUIDArr.Length - 1
                If GUIDArr(g) = "" Then Continue For

                If Fabb_GUID.ContainsKey(GUIDArr(g)) Then
                    Fabb_GUID(GUIDArr(g)) += KWhTot
                Else
                    Fabb_GUID.Add(GUIDArr(g), KWhTot)
                End If
            Next
        Next

        Dim supUtileGuidUI As New Dictionary(Of String, Single)
        'calcolo la somma delle SupUtile per Guid_UI
        For Each ELem As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
            Dim _SupUtileTotale As Single = 0.0F
            For Each zRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                If zRiscaldata.GUID_UI = ELem.GUID Then
                    _SupUtileTotale += zRiscaldata.SupUtile
                End If
            Next
            supUtileGuidUI.Add(ELem.GUID, _SupUtileTotale)
        Next

        ' una volta ottenuto il fabbisogno annuo, lo si assegna ad ogni zona
        For Each zRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If Not zRiscaldata.E_Residenziale Then
                Dim UI As Archivi.Edificio.UnitàImmobiliare = Edificio.UnitàImmobiliari.Find(zRiscaldata.GUID_UI)
                Dim QuotaTrasporto As Single = UI.Dati_Aggiuntivi.QuotaTraporto
                ' Zone share is computed as in the lift method, with the same rounding and the
                ' same per-unit area base.
                zRiscaldata.outTRA.frazioneZona = Math.Round(zRiscaldata.SupUtile / supUtileGuidUI(zRiscaldata.GUID_UI) * QuotaTrasporto, 3)

                If AbilitaTXT Then
                    swrScrivi.WriteLine("Zona riscaldata: " & zRiscaldata.Descrizione & " - S Utile:" & zRiscaldata.SupUtile)
                    swrScrivi.WriteLine("")
                    swrScrivi.WriteLine("Quota Traporto UI: " & QuotaTrasporto)
                    swrScrivi.WriteLine("frazioneZona: " & zRiscaldata.outTRA.frazioneZona)
                    swrScrivi.WriteLine("")
                End If

                For m As Integer = 0 To 11
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("Mese: " & MonthName(m + 1, False))
                    End If

                    If Fabb_GUID.ContainsKey(zRiscaldata.GUID_UI) Then
                        zRiscaldata.outTRA.QTrasp(m) = zRiscaldata.outTRA.frazioneZona * Fabb_GUID(zRiscaldata.GUID_UI) * DateTime.DaysInMonth(2010, m + 1) / 365
                    End If
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("QTrasp [MJ]: " & zRiscaldata.outTRA.QTrasp(m))
                    End If

                    If AbilitaTXT Then
                        swrScrivi.WriteLine("")
                    End If
                Next

                If AbilitaTXT Then
                    swrScrivi.WriteLine("QTrasp_Stagionale [MJ]: " & zRiscaldata.outTRA.QTrasp_Stagionale)
                    swrScrivi.WriteLine("")
                End If
            End If
        Next

        If AbilitaTXT Then
            swrScrivi.Close()
        End If

    End Sub
    ''' <summary>
    ''' Mirrors the lift method step for step. The only differences are the goods-lift tables, a
    ''' fixed average load factor, and the unit count read from Nmont.
    ''' </summary>
    Protected Overrides Sub Fabbisogno_Montacarichi()
        On Error Resume Next
        If Edificio.Trasporto_MontaCarichi.Count = 0 Then Exit Sub

        Dim NumCorse As Single
        Dim ClasCarico As String
        Dim FrazCorsa, P As Single
        Dim Bil As Single
        Dim Npers As Integer
        Dim cMedSupporto, CoeffBil, CoeffRecSal, CoeffRecDisc As Single
        Dim Inverter As Integer
        Dim ClassVel As Integer
        Dim ClasseEfficienza As String
        Dim effGlobale As Single
        Dim PerditaWp As Single
        Dim ClasseEnergetica As String
        Dim en_quadro As Single
        Dim en_segn As Single
        Dim Eclas, En, Ea As Single

        Dim Wb As Single
        Dim Wsupp As Single
        Dim Wsegn As Single
        Dim Fabb_Tot As Single
        Dim Sconto As Single

        Dim KWhTot As Single

        Dim GUIDArr() As String


        If mostraStato Then
            'solo se sta facendo solo una specifica fabbisogno
            frm.lblStato.Text = "Trasporto - Montacarichi"
            frm.ProgressBar1.Value += 1
            frm.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If
        If AbilitaTXT Then
            Dim nometxt As String = CreaNomeTxt("Trasporto_Montacarichi")

            swrScrivi = New System.IO.StreamWriter(nometxt & ".txt", False)
        End If

        'calcolo supTotale per calcolare il contributo della SupuTile della zRiscalade
        SupUtileTotale = 0#
        For Each zRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If zRiscaldata.E_Residenziale = False Then
                Select Case QuantoCalcolo
                    Case Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, Archivi.ClGlobal.E_QUANTO_CALCOLO.PER_UI_NO_LOCALE_RESIDENZIALE
                        SupUtileTotale += zRiscaldata.SupUtile
                    Case Archivi.ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                        If zRiscaldata.GUID_UI = GUID Then SupUtileTotale += zRiscaldata.SupUtile
                End Select
            End If
        Next

        If AbilitaTXT Then
            swrScrivi.WriteLine("SupUtile totale: " & SupUtileTotale)
            swrScrivi.WriteLine("")
        End If


        ' in questo semplice modello il fabbisogno è uguale in tutti i mesi
        Dim Eserc As Single = 0.0F

        Dim Fabb_GUID As New Dictionary(Of String, Single)
        For Each Elem As Archivi.MontaCarico In Edificio.Trasporto_MontaCarichi
            'Numero di corse annue
            NumCorse = Archivi.MontaCarico.GetNumCorse(Elem.DestinazioneUso)

            ' chiave per framento corsa 
            ClasCarico = String.Format("{0}.{1}", (CInt(Elem.DestinazioneUso) + 1).ToString, (CInt(Elem.N_stop) + 1).ToString)
            FrazCorsa = Archivi.MontaCarico.GetFrazioneCorsa(ClasCarico)

            P = IIf(Elem.Tipologia = Archivi.MontaCarico.E_TIPOLOGIA_MONTACARICO.IMPIANTI_IDRAULICI, 0, Elem.P)

            Bil = IIf(Elem.Tipologia = Archivi.MontaCarico.E_TIPOLOGIA_MONTACARICO.IMPIANTI_IDRAULICI, 1, IIf(Elem.PresenzaMassaBilanciamento = Archivi.MontaCarico.E_MASSA_BILANCIAMENTO_MONTACARICO.SENZA_MASSA, 0.3, 0))

            Npers = Archivi.MontaCarico.GetClassificazionePerPortata(Elem.P)

            ' Fixed average load factor instead of the capacity-based lookup used for lifts. Npers
            ' is still computed because ClasseEnergetica needs it.
            cMedSupporto = 0.25F  ' tabella 13-B prospetto 13
            CoeffBil = Archivi.MontaCarico.GetCoeffBilanciamento(Elem.Tipologia)

            CoeffRecSal = Archivi.MontaCarico.GetCoeffRecuperoSalita(Elem.Tipologia)
            CoeffRecDisc = Archivi.MontaCarico.GetCoeffRecuperoDiscesa(Elem.Tipologia)

            Inverter = IIf(Elem.PresenzaInverter, 1, 2)
            ClassVel = Archivi.MontaCarico.GetClassificazionePerVelocita(Elem.DestinazioneUso)

            ClasseEfficienza = String.Format("{0}.{1}.{2}.{3}", (CInt(Elem.Tipologia) + 1).ToString, (CInt(Elem.PresenzaArgano) + 1).ToString, Inverter.ToString, ClassVel.ToString)

            effGlobale = Archivi.MontaCarico.GetEffGlobale(ClasseEfficienza)

            PerditaWp = Archivi.MontaCarico.GetFabbQuadro(Elem.TipologiaComando)

            ClasseEnergetica = String.Format("{0}.{1}.{2}", Npers.ToString, ClassVel.ToString, Inverter.ToString)
            en_quadro = Archivi.MontaCarico.GetFabbEnQuadro(ClasseEnergetica)

            en_segn = Archivi.MontaCarico.GetFabbEnSegnalazione(Elem.TipologiaIlluminazione)

            'valutazione attività in 1 corsa
            Eclas = FrazCorsa * Elem.h
            En = (1.0F - Bil + (cMedSupporto - CoeffBil)) * (CoeffRecSal - CoeffRecDisc) * 9.81 / (2.0F * effGlobale * 3.6)
            Ea = Elem.P * Eclas * 2 * En
            Wb = Ea / 2 * NumCorse / 1000000.0

            Wsupp = PerditaWp + en_quadro

            Wsegn = IIf(Elem.SpegimentoIlluminazioneInSosta, 0.1, 1) * en_segn

            'sconto nel caso di più montacarichi della stessa tipologia
            If Elem.Nmont > 1 Then
                ' The same group rule as for lifts applies: 0.85 with collective control and 1.15
                ' without it, when more than one goods lift is present.
                If Elem.ManovraCollettiva Then
                    Sconto = 0.85
                Else
                    Sconto = 1.15
                End If
            Else
                Sconto = 1.0
            End If

            ' For example, Nmont 3 without collective control, Wb 1.0 and Wsupp + Wsegn 0.3 give 3
            ' × (1.15 + 0.3) = 4.35 per day.
            Fabb_Tot = Elem.Nmont * (Sconto * Wb + Wsupp + Wsegn + Eserc)

            KWhTot = 0.0F
            For m As Integer = 0 To 11
                Elem.Fabb(m) = DateTime.DaysInMonth(2010, m + 1) * Fabb_Tot * 3.6
                KWhTot += Elem.Fabb(m)
            Next

            'scorro tutti i GUID_UI dell'elemento trasporto e faccio la sommatoria del fabbisogno
            GUIDArr = Elem.GUID_UI.Split("|"c)
            For g As Integer = 0 To GUIDArr.Length - 1
                If GUIDArr(g) = "" Then Continue For

                If Fabb_GUID.ContainsKey(GUIDArr(g)) Then
                    Fabb_GUID(GUIDArr(g)) += KWhTot
                Else
                    Fabb_GUID.Add(GUIDArr(g), KWhTot)
                End If
            Next
        Next

        Dim supUtileGuidUI As New Dictionary(Of String, Single)
        'calcolo la somma delle SupUtile per Guid_UI
        For Each ELem As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
            Dim _SupUtileTotale As Single = 0.0F
            For Each zRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                If zRiscaldata.GUID_UI = ELem.GUID Then
                    _SupUtileTotale += zRiscaldata.SupUtile
                End If
            Next
            supUtileGuidUI.Add(ELem.GUID, _SupUtileTotale)
        Next

        ' una volta ottenuto il fabbisogno annuo, lo si assegna ad ogni zona
        For Each zRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            If Not zRiscaldata.E_Residenziale Then
                Dim UI As Archivi.Edificio.UnitàImmobiliare = Edificio.UnitàImmobiliari.Find(zRiscaldata.GUID_UI)
                Dim QuotaTrasporto As Single = UI.Dati_Aggiuntivi.QuotaTraporto
                zRiscaldata.outTRA.frazioneZona = Math.Round(zRiscaldata.SupUtile / supUtileGuidUI(zRiscaldata.GUID_UI) * QuotaTrasporto, 3)

                If AbilitaTXT Then
                    swrScrivi.WriteLine("Zona riscaldata: " & zRiscaldata.Descrizione & " - S Utile:" & zRiscaldata.SupUtile)
                    swrScrivi.WriteLine("")
                    swrScrivi.WriteLine("Quota Traporto UI: " & QuotaTrasporto)
                    swrScrivi.WriteLine("frazioneZona: " & zRiscaldata.outTRA.frazioneZona)
                    swrScrivi.WriteLine("")
                End If

                For m As Integer = 0 To 11
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("Mese: " & MonthName(m + 1, False))
                    End If

                    If Fabb_GUID.ContainsKey(zRiscaldata.GUID_UI) Then
                        ' Goods-lift demand reaches a zone only through its unit's entry in
                        ' Fabb_GUID, the same as for lifts.
                        zRiscaldata.outTRA.QTrasp(m) = zRiscaldata.outTRA.frazioneZona * Fabb_GUID(zRiscaldata.GUID_UI) * DateTime.DaysInMonth(2010, m + 1) / 365
                    End If
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("QTrasp [MJ]: " & zRiscaldata.outTRA.QTrasp(m))
                    End If

                    If AbilitaTXT Then
                        swrScrivi.WriteLine("")
                    End If
                Next

                If AbilitaTXT Then
                    swrScrivi.WriteLine("QTrasp_Stagionale [MJ]: " & zRiscaldata.outTRA.QTrasp_Stagionale)
                    swrScrivi.WriteLine("")
                End If
            End If
        Next

        If AbilitaTXT Then
            swrScrivi.Close()
        End If

    End Sub
    ''' <summary>
    ''' Has no body, so stair lifts add nothing and leave the zone outputs untouched.
    ''' </summary>
    Protected Overrides Sub Fabbisogno_Montascale()
        On Error Resume Next

    End Sub
    ''' <summary>
    ''' Runs the full calculation only when at least one non-residential zone is loaded, since every
    ''' Fabbisogno method assigns demand to non-residential zones only.
    ''' </summary>
    Public Overrides Sub CalcolaTutto()
        On Error Resume Next
        ' verifica la presenza di almeno una zona non residenziale 

        CalcoloValido = False
        For Each ZRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            ' Stops at the first non-residential zone; one is enough to validate the run.
            If Not ZRiscaldata.E_Residenziale Then CalcoloValido = True : Exit For
        Next

        If Not CalcoloValido Then
            ' Informs the user and returns without calling the base calculation, so no demand is
            ' computed.
            MsgBox(My.Resources.Attenzione_nel_calcolo_sono_pr & vbCr & My.Resources.La_valutazione_del_fabbisogno_, vbInformation, "TERMOLOG")
            Exit Sub
        End If

        ' The validity check has already passed here, and CalcoloValido stays True for the base
        ' calculation.
        MyBase.CalcolaTutto()

    End Sub
    ''' <summary>
    ''' Rebuilds ZoneRiscaldate from the project database. Every other method iterates this
    ''' collection, so it must run before them.
    ''' </summary>
    Protected Overrides Sub CaricaDati()
        On Error Resume Next
        If mostraStato Then
            frm.lblStato.Text = My.Resources.Caricamento_dati
            frm.ProgressBar1.Value += 1
            frm.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If


        ' A new collection replaces any zones from an earlier load, which prevents duplicates when
        ' the data is loaded again.
        ZoneRiscaldate = New Archivi.Edificio.clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)

        ' Tutto loads every zone. Both per-unit modes filter by the unit GUID, so in those modes
        ' the per-unit area sums cover only that unit.
        Select Case QuantoCalcolo
            Case Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto
                ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, "", False, False, False)

            Case Archivi.ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, GUID, False, False, False)

            Case Archivi.ClGlobal.E_QUANTO_CALCOLO.PER_UI_NO_LOCALE_RESIDENZIALE
                ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, GUID, False, False, False)
        End Select

    End Sub
    Public Sub New(_Edificio As Archivi.Edificio.Edificio, _progettoCorrente As Archivi.clProgetto, _folderTemp As String, _GUID As String, _QuantoCalcolo As Archivi.ClGlobal.E_QUANTO_CALCOLO)
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _GUID, _QuantoCalcolo)
        ' Progress updates on frm are off by default and run only if a caller sets mostraStato
        ' afterwards.
        Me.mostraStato = False
    End Sub
End Class
