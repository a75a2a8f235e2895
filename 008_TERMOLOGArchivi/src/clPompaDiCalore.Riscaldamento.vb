' Works out the monthly heating performance of a heat pump one temperature bin at a time, and
' builds the ten-entry part-load factor tables aCc and aCd. Pompa_Riscaldamento first weights each
' active bin by net hours times degrees below ThetaHOff and splits the monthly demand across bins
' by that weight. For each bin it sets the hot-sink temperature and finds the enclosing cell of
' the TFredda × TCalda performance tables. It then sizes the bin's output, input and auxiliary
' energy from the load ratio CR. It writes monthly totals into the returned RisCalcoloPompa and
' into rcH, appends per-bin rows to a BIN file, and relies on class state such as mese,
' ThetaPozzoCaldo and the error flags.
Partial Public Class clPompaDiCalore
    Inherits clGeneratoreBase_XML




    ''' <summary>
    ''' Takes the heat demand to cover for the current month (QHhpout) and, optionally, hours per
    ''' bin already taken by ACS, which are subtracted from the heating hours of the same bin key.
    ''' It returns the result object of the last bin processed, with the month's totals stored at
    ''' index mese, and also sets the HoErrore* flags, AusiliariElettrici_H_C and ThetaPozzoCaldo as
    ''' side effects.
    ''' </summary>
    Public Function Pompa_Riscaldamento(ByVal QHhpout As Double, ByVal binACS As Dictionary(Of Integer, Double)) As RisCalcoloPompa

        'qhbin è un double perchè arriva dall'interpolazione
        ' mentre il chiave del dictionary t_bin_out... è un integer perchè è il bin e corrisponde a una delle 20 che ci sono

        Dim bincorrente As C_Bin
        Dim Sigmamese As Double
        ' Every month setting is copied onto the bin object before CalcolaSigmaMese or
        ' Calcola_t_bin is called, so these assignments must stay ahead of those calls.
        bincorrente = New C_Bin(swrScrivi, iterazioneRISCALDAMENTO)
        bincorrente.ThetaHCutOffMax = ThetaHOff
        bincorrente.DeltaThetaMese = DeltathetaMese
        bincorrente.GiorniMese = GiorniRiscMese
        bincorrente.ThetaProgetto = ThetaProgetto
        bincorrente.Mese = mese
        bincorrente.ThetaMese = ThetaMese
        bincorrente.ZonaClimatica = ZonaClimatica
        bincorrente.Hmese = Me.HMese

        ' In hourly mode there is one bin of weight 1, so no monthly spread factor is applied and
        ' sigma is fixed at 1.
        If CalcoloOrario Then
            Sigmamese = 1
        Else
            Sigmamese = bincorrente.CalcolaSigmaMese()
        End If
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("sigmamese: " & Sigmamese)
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")

        Dim Cop_BinA As Double
        Dim Cop_BinB As Double
        Dim Cop_BinC As Double
        Dim Cop_BinD As Double

        Dim Pu_BinA As Double
        Dim Pu_BinB As Double
        Dim Pu_BinC As Double
        Dim Pu_BinD As Double

        Dim Pais_BinA As Double
        Dim Pais_BinB As Double
        Dim Pais_BinC As Double
        Dim Pais_BinD As Double

        Dim Paux_BinA As Double
        Dim Paux_BinB As Double
        Dim Paux_BinC As Double
        Dim Paux_BinD As Double

        Dim t_g1_bin As Double
        Dim t_g2_bin As Double
        Dim t_f1_bin As Double
        Dim t_f2_bin As Double
        Dim bin_out As Dictionary(Of Integer, Double) = New Dictionary(Of Integer, Double)

        Dim t_bin_out As Dictionary(Of Integer, Double) = Nothing
        ' t_bin_out maps an integer bin temperature (°C) to the hours in that bin; every later
        ' step iterates this dictionary in its own order.
        Select Case FonteEnergia
            Case E_FonteEnergia.a_Elettrica, E_FonteEnergia.b_GAS
                If CalcoloOrario Then
                    t_bin_out = New Dictionary(Of Integer, Double)
                    ' Hourly mode with an electric or gas source uses a single bin at the current
                    ' cold-sink temperature with weight 1.
                    t_bin_out.Add(CalcoloOrario_TemperaturaPozzoFreddo, 1)
                    bin_out.Add(CalcoloOrario_TemperaturaPozzoFreddo, 1)
                Else
                    t_bin_out = bincorrente.Calcola_t_bin(True, Sigmamese)
                End If
            Case Else
                t_bin_out = New Dictionary(Of Integer, Double)
                ' Other sources use one bin at the month's design cold-source temperature holding
                ' all of the month's hours; for example, 30 heating days with oreInUnGiorno = 24
                ' gives 720 hours.
                t_bin_out.Add(TemperaturaProgettoSorgenteFredda(mese), GiorniRiscMese(mese) * oreInUnGiorno)
                bin_out.Add(TemperaturaProgettoSorgenteFredda(mese), QHhpout * GiorniRiscMese(mese))

        End Select

        Dim qhbin As Double
        Dim Ghbinmesetot As Double
        Dim htot As Double
        Dim ni_w As Integer
        Dim ThetaWidx As Integer

        Dim Qhrbin As Double

        Dim ni_b As Integer
        Dim Ghbinmese As Double

        Dim QHhpout_bin As Double
        Dim QHint_bin As Double
        Dim QHhpaux_bin As Double
        Dim QHhpin_bin As Double
        Dim QHhpoutMax_bin As Double
        Dim COPGUEfh As Double

        Dim QHhpout_mese As Double
        Dim QHint_mese As Double
        Dim QHhpaux_mese As Double
        Dim QHhpin_mese As Double
        Dim QHhpoutMax_mese As Double

        ' The same variable holds each bin's interpolation result and, after the loop, the object
        ' returned with the monthly totals.
        Dim calcoloPompaCorrente As RisCalcoloPompa = Nothing
        Dim FiHpin As Double

        Dim OreTotali As Double
        Dim OreAttivazione As Double

        ' modificato secondo direttiva emanata dal Ministero dello Sviluppo Economico
        '  t_bin è una funzione [°C]

        Dim bincorrente_ As Dictionary(Of Integer, List(Of Double)) = New Dictionary(Of Integer, List(Of Double))

        ' First pass: sums the weights of all active bins (at or below ThetaHOff, in a month with
        ' heating days) so the second pass can share QHhpout among them.
        For Each ti As KeyValuePair(Of Integer, Double) In t_bin_out
            If ti.Key <= ThetaHOff And GiorniRiscMese(mese) > 0 Then
                ' Net hours are the bin hours minus the ACS hours of the same key; bins that ACS
                ' does not list keep their full hours.
                If binACS Is Nothing Then
                    qhbin = ti.Value
                    If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Non ho bin da ACS")
                    If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("bin riscaldamento netto è il bin riscaldamento: " & qhbin)
                Else
                    If binACS.ContainsKey(ti.Key) Then
                        qhbin = ti.Value - binACS.Item(ti.Key)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("bin acs: " & binACS.Item(ti.Key))
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("bin riscaldamento netto: " & qhbin)
                    Else
                        qhbin = ti.Value
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Non ho questo bin [" & ti.Key & "] per ACS")
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("bin riscaldamento netto è il bin riscaldamento: " & qhbin)

                    End If
                End If

                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")

                ' Weight = net hours × (ThetaHOff − bin temperature); e.g. ThetaHOff 16, bin 2 °C
                ' with 50 h and bin 8 °C with 80 net h gives 700 + 640 = 1340.
                Ghbinmesetot = Ghbinmesetot + (qhbin * (ThetaHOff - ti.Key))
                htot = htot + qhbin

                Dim lista As List(Of Double) = New List(Of Double)
                lista.Add(ti.Value)
                ' The row starts with the gross hours (ti.Value), not the net hours; keys are
                ' unique because they come from a dictionary, so Add cannot collide.
                bincorrente_.Add(ti.Key, lista)
                lista = Nothing
            End If
        Next
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("htot: " & htot)
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("GHbinmesetot: " & Ghbinmesetot)
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")

        ' One slot per zone (second dimension of ZR_Qhrmese); the values stay 0 unless the
        ' per-zone branch runs, and otherwise carry over from the last bin that computed them.
        Dim fcuebin_() As Double = New Double(ZR_Qhrmese.GetUpperBound(1)) {}
        Dim thetawAVG_() As Double = New Double(ZR_Qhrmese.GetUpperBound(1)) {}
        Dim fcueMax As Double = 0

        ' Second pass: for every bin, recomputes the net hours the same way as the first pass,
        ' then sizes demand, hot sink, table point and energies.
        For Each coppia As KeyValuePair(Of Integer, Double) In t_bin_out
            Dim binSommatoria As List(Of Double) = Nothing
            ' Active bins get their stored list, so appended values reach the file; other bins get
            ' a throwaway list.
            If Not bincorrente_.TryGetValue(coppia.Key, binSommatoria) Then binSommatoria = New List(Of Double)
            Dim qhbinnetto As Double
            If binACS Is Nothing Then
                qhbinnetto = coppia.Value

            Else
                If binACS.ContainsKey(coppia.Key) Then
                    qhbinnetto = coppia.Value - binACS.Item(coppia.Key)

                Else
                    qhbinnetto = coppia.Value

                End If
            End If
            ' Same activity test as the first pass, so the weights here add up to Ghbinmesetot.
            If coppia.Key <= ThetaHOff And GiorniRiscMese(mese) > 0 Then
                Ghbinmese = qhbinnetto * (ThetaHOff - coppia.Key)
                ' With no active weight, nothing is distributed and the bin demand is 0, which
                ' avoids a division by zero.
                If Ghbinmesetot = 0 Then
                    QHhpout_bin = 0
                Else
                    ' The demand is split in proportion to the weight; with QHhpout 1340 and the
                    ' weights above, the 2 °C bin gets 700 and the 8 °C bin gets 640.
                    QHhpout_bin = (QHhpout * Ghbinmese) / Ghbinmesetot
                End If
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Teta bin [°C]: " & coppia.Key)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("GHbin,mese: " & Ghbinmese)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")

                ' ThetaPozzoCaldo is a class field: for bins that skip this block it keeps the
                ' value from the previous bin, and the table lookup below uses it.
                If FluidoPompa = E_FluidoPompa.x_aria Then
                    ThetaPozzoCaldo = TPozzoCaldo_RISC
                Else
                    If TipoPozzoCaldo_RISC = e_Tipo_PozzoCaldo.Con_Accumulo Then
                        ThetaPozzoCaldo = TPozzoCaldo_RISC
                    Else
                        'se pozzo caldo è senza accumulo NON definito

                        'ThetaWidxBin è funzione del bin
                        fcueMax = 0
                        ' Reset for each bin so that the zone choice reflects only this bin's
                        ' averages.
                        ThetaWidx = 0
                        ' For each zone, share the zone's monthly load by the bin weight and
                        ' derive the load factor and the mean emitter temperature.
                        For ni_w = 0 To ZR_Qhrmese.GetUpperBound(1)
                            'calcolati i parametri termodinamici e di scambio termico vediamo i ventilconvettori/corpi scaldanti in sistemi a bassa temperatura:
                            '"DeltaThetaEdesIdxZona", quindi t_aria_pc-theta_a, si trova dall'aver invertito la 8339 e la 8349
                            'successivamente sono state inserite le pompe a calore
                            'calcolo la quota parte di carico fatta per ciascun bin

                            Qhrbin = ZR_Qhrmese(mese, ni_w) * Ghbinmese / Ghbinmesetot
                            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Qhrbin: " & Qhrbin)
                            ' Load factor = bin load / (zone power / 1000 × net hours); e.g. 261 /
                            ' (10000 / 1000 × 50) ≈ 0.52.
                            fcuebin_(ni_w) = Qhrbin / (ZR_FiZona(ni_w) / 1000 * qhbinnetto)
                            ' Capped at 1 so the exponent below never pushes the temperature past
                            ' the design difference.
                            If fcuebin_(ni_w) > 1 Then fcuebin_(ni_w) = 1

                            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("FCue: " & fcuebin_(ni_w))

                            ' Mean temperature = design difference × fcue^(1/n) + room
                            ' temperature; e.g. 30 × 0.5^(1/1) + 20 = 35 °C.
                            thetawAVG_(ni_w) = ZR_DeltaThetaEdes(ni_w) * (fcuebin_(ni_w) ^ (1 / ZR_nZona(ni_w))) + ZR_Theta_a(ni_w)
                            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("ThetawAVG: " & thetawAVG_(ni_w))

                            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")

                            ' fcueMax holds the highest thetawAVG, not an fcue. It is reset
                            ' at the start of each bin, so ThetaWidx is the zone with the
                            ' highest average in this bin. If every average is 0 or below,
                            ' ThetaWidx stays 0.
                            If thetawAVG_(ni_w) > fcueMax Then
                                fcueMax = thetawAVG_(ni_w)
                                ThetaWidx = ni_w 'salvo l'indice del valore massimo
                            End If
                        Next

                        'Theta fluido primario in uscita viene calcolata sulla zona più sfavorita ovvero quella che ha in quel momento la thetawAVG maggiore
                        'controllo reg climatica
                        If cl_Ramificazione_H.boolRegolazione_Climatica(progettoCorrente, ZR_cmbTipoRegolazione_11300(ThetaWidx)) Then

                            'è la formula di regolazione Climatica
                            ThetaPozzoCaldo = (TemperaturaMandataProgetto - ZR_Theta_a(ThetaWidx)) * (fcuebin_(ThetaWidx) ^ (1 / ZR_nZona(ThetaWidx))) + ZR_Theta_a(ThetaWidx)
                            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("La zona ha regolazione climatica")
                        Else
                            ' With climatic regulation the sink follows the same curve on the
                            ' supply side of the worst zone, e.g. (45 − 20) × 0.5 + 20 = 32.5 °C;
                            ' without it, the sink stays at the design supply temperature.
                            ThetaPozzoCaldo = TemperaturaMandataProgetto
                            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("La zona non ha regolazione climatica")
                        End If
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("ThetaPozzoCaldo: " & ThetaPozzoCaldo)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")
                    End If
                End If

            Else
                ' Bins above ThetaHOff or in a month with no heating days carry no demand but
                ' still go through the table lookup and the hour counts below.
                Ghbinmese = 0
                QHhpout_bin = 0
            End If

            ' Integration demand starts as the whole bin demand; the CR cases below reduce it or
            ' zero it.
            QHint_bin = QHhpout_bin

            ' Mean power needed in the bin = demand / net hours, e.g. 700 / 50 = 14; zero net
            ' hours gives 0 instead of a division error.
            If qhbinnetto = 0 Then
                FiHpin = 0
            Else
                FiHpin = QHhpout_bin / qhbinnetto
            End If

            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("FiH,hp,out,bin: " & FiHpin)
            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")

            ' Cleared so the outer loop can tell whether a table cell matched for this bin.
            calcoloPompaCorrente = Nothing

            ' Walks the performance tables by cold row ni_b and hot column n looking for the cell
            ' whose ranges contain the bin temperature and ThetaPozzoCaldo; for TFredda {−7, 2, 7}
            ' and TCalda {35, 45, 55}, bin 5 °C at 50 °C matches row 1, column 1.
            For ni_b = 0 To TFredda.Count - 1
                For n = 0 To TCalda.Count - 1
                    ' C is (row, column), B is (row, column + 1), A is (row + 1, column) and D is
                    ' (row + 1, column + 1); each corner is read from the COP, useful power, PTU
                    ' and auxiliary tables.
                    Cop_BinC = CopGue(ni_b, n)
                    Pu_BinC = PUtile(ni_b, n)
                    Pais_BinC = PTU(ni_b, n)
                    Paux_BinC = PAux(ni_b, n)
                    t_g1_bin = TCalda.Item(n)
                    t_f1_bin = TFredda.Item(ni_b)
                    ' On the last column, B repeats C and the hot range collapses to one value.
                    If n + 1 < TCalda.Count Then
                        Cop_BinB = CopGue(ni_b, n + 1)
                        Pu_BinB = PUtile(ni_b, n + 1)
                        Pais_BinB = PTU(ni_b, n + 1)
                        Paux_BinB = PAux(ni_b, n + 1)
                        t_g2_bin = TCalda.Item(n + 1)
                        If ni_b + 1 < TFredda.Count Then
                            Cop_BinD = CopGue(ni_b + 1, n + 1)
                            Pu_BinD = PUtile(ni_b + 1, n + 1)
                            Pais_BinD = PTU(ni_b + 1, n + 1)
                            Paux_BinD = PAux(ni_b + 1, n + 1)
                            t_f2_bin = TFredda.Item(ni_b + 1)
                        Else
                            Cop_BinD = Cop_BinB
                            Pu_BinD = Pu_BinB
                            Pais_BinD = Pais_BinB
                            Paux_BinD = Paux_BinB
                            t_f2_bin = t_f1_bin
                        End If

                    Else
                        Cop_BinB = Cop_BinC
                        Pu_BinB = Pu_BinC
                        Pais_BinB = Pais_BinC
                        Paux_BinB = Paux_BinC
                        t_g2_bin = t_g1_bin
                    End If
                    ' On the last row, A repeats C and the cold range collapses to one value.
                    If ni_b + 1 < TFredda.Count Then
                        Cop_BinA = CopGue(ni_b + 1, n)
                        Pu_BinA = PUtile(ni_b + 1, n)
                        Pais_BinA = PTU(ni_b + 1, n)
                        Paux_BinA = PAux(ni_b + 1, n)
                        t_f2_bin = TFredda.Item(ni_b + 1)
                    Else
                        Cop_BinA = Cop_BinC
                        Pu_BinA = Pu_BinC
                        Pais_BinA = Pais_BinC
                        Paux_BinA = Paux_BinC
                        t_f2_bin = t_f1_bin
                    End If

                    ' tfreddo1ok and tcalda1ok start False for each cell and are set to True
                    ' only when the bin lies outside the table range.
                    Dim tfreddo1ok As Boolean = False
                    ' When the bin lies outside the cold range of the table, it is clamped to the
                    ' nearest edge row and flagged so the match test below accepts any row.
                    If coppia.Key < TFredda.Item(0) Or coppia.Key > TFredda.Item(TFredda.Count - 1) Then
                        'questo bin non rispetta uno dei due limiti inferiore o superiore
                        tfreddo1ok = True
                        ' Below the first row, A and D come from row 0 (D from the next column
                        ' when there is one), and both cold limits become the first table
                        ' temperature.
                        If coppia.Key < TFredda.Item(0) Then
                            t_f2_bin = t_f1_bin
                            t_f1_bin = TFredda.Item(0)
                            t_f2_bin = TFredda.Item(0)

                            Cop_BinA = CopGue(0, n)
                            Cop_BinD = Cop_BinA
                            If CopGue.GetUpperBound(1) >= n + 1 Then
                                Cop_BinD = CopGue(0, n + 1)
                            End If
                            Pu_BinA = PUtile(0, n)
                            Pais_BinA = PTU(0, n)
                            Paux_BinA = PAux(0, n)
                            Pu_BinD = Pu_BinA
                            Pais_BinD = Pais_BinA
                            Paux_BinD = Paux_BinA
                            If PUtile.GetUpperBound(1) >= n + 1 Then
                                Pu_BinD = PUtile(0, n + 1)
                            End If
                            If PTU.GetUpperBound(1) >= n + 1 Then
                                Pais_BinD = PTU(0, n + 1)
                            End If
                            If PAux.GetUpperBound(1) >= n + 1 Then
                                Paux_BinD = PAux(0, n + 1)
                            End If


                        Else
                            'o questo bin è maggiore dell'ultimo valore presente nelle tabelle
                            t_f1_bin = TFredda.Item(TFredda.Count - 1)
                            t_f2_bin = TFredda.Item(TFredda.Count - 1)

                            ' Above the last row, C and B come from the last row, and both cold
                            ' limits become the last table temperature.
                            Cop_BinC = CopGue(TFredda.Count - 1, n)
                            Cop_BinB = Cop_BinC
                            If CopGue.GetUpperBound(1) >= n + 1 Then
                                Cop_BinB = CopGue(TFredda.Count - 1, n + 1)
                            End If
                            Pu_BinC = PUtile(TFredda.Count - 1, n)
                            Pais_BinC = PTU(TFredda.Count - 1, n)
                            Paux_BinC = PAux(TFredda.Count - 1, n)
                            Pu_BinB = Pu_BinC
                            Pais_BinB = Pais_BinC
                            Paux_BinB = Paux_BinC
                            If PUtile.GetUpperBound(1) >= n + 1 Then
                                Pu_BinB = PUtile(TFredda.Count - 1, n + 1)
                            End If
                            If PTU.GetUpperBound(1) >= n + 1 Then
                                Pais_BinB = PTU(TFredda.Count - 1, n + 1)
                            End If
                            If PAux.GetUpperBound(1) >= n + 1 Then
                                Paux_BinB = PAux(TFredda.Count - 1, n + 1)
                            End If


                        End If
                    End If

                    Dim tcalda1ok As Boolean = False
                    ' The same clamping applies when ThetaPozzoCaldo lies outside the hot range:
                    ' the nearest edge column is used and tcalda1ok lets any column match.
                    If ThetaPozzoCaldo < TCalda.Item(0) Or ThetaPozzoCaldo > TCalda.Item(TCalda.Count - 1) Then
                        tcalda1ok = True
                        ' Below the first column, B and D come from column 0 (D from the next row
                        ' when there is one).
                        If ThetaPozzoCaldo < TCalda.Item(0) Then

                            'Q(b,0)
                            t_g1_bin = TCalda.Item(0)
                            t_g2_bin = TCalda.Item(0)
                            '(b+1,0)
                            Cop_BinB = CopGue(ni_b, 0)
                            Cop_BinD = Cop_BinB
                            If CopGue.GetUpperBound(0) >= ni_b + 1 Then
                                Cop_BinD = CopGue(ni_b + 1, 0)
                            End If
                            Pu_BinB = PUtile(ni_b, 0)
                            Pais_BinB = PTU(ni_b, 0)
                            Paux_BinB = PAux(ni_b, 0)
                            Pu_BinD = Pu_BinB
                            Pais_BinD = Pais_BinB
                            Paux_BinD = Paux_BinB
                            If PUtile.GetUpperBound(0) >= ni_b + 1 Then
                                Pu_BinD = PUtile(ni_b + 1, 0)
                            End If
                            If PTU.GetUpperBound(0) >= ni_b + 1 Then
                                Pais_BinD = PTU(ni_b + 1, 0)
                            End If
                            If PAux.GetUpperBound(0) >= ni_b + 1 Then
                                Paux_BinD = PAux(ni_b + 1, 0)
                            End If
                        Else
                            ' Above the last column, C and A come from the last column.
                            t_g1_bin = TCalda.Item(TCalda.Count - 1)
                            t_g2_bin = TCalda.Item(TCalda.Count - 1)

                            Cop_BinC = CopGue(ni_b, TCalda.Count - 1)
                            Cop_BinA = Cop_BinC
                            If CopGue.GetUpperBound(0) >= ni_b + 1 Then
                                Cop_BinA = CopGue(ni_b + 1, TCalda.Count - 1)
                            End If
                            Pu_BinC = PUtile(ni_b, TCalda.Count - 1)
                            Pais_BinC = PTU(ni_b, TCalda.Count - 1)
                            Paux_BinC = PAux(ni_b, TCalda.Count - 1)
                            Pu_BinA = Pu_BinC
                            Pais_BinA = Pais_BinC
                            Paux_BinA = Paux_BinC
                            If PUtile.GetUpperBound(0) >= ni_b + 1 Then
                                Pu_BinA = PUtile(ni_b + 1, TCalda.Count - 1)
                            End If
                            If PTU.GetUpperBound(0) >= ni_b + 1 Then
                                Pais_BinA = PTU(ni_b + 1, TCalda.Count - 1)
                            End If
                            If PAux.GetUpperBound(0) >= ni_b + 1 Then
                                Paux_BinA = PAux(ni_b + 1, TCalda.Count - 1)
                            End If

                        End If
                    End If

                    ' Both inputs must lie inside the cell's ranges or be flagged as clamped;
                    ' bounds are inclusive, so a bin exactly on a shared edge, e.g. 2 °C between
                    ' rows −7..2 and 2..7, matches the earlier cell.
                    If (((coppia.Key >= t_f1_bin) And (coppia.Key <= t_f2_bin)) Or tfreddo1ok) And (((ThetaPozzoCaldo >= t_g1_bin) And (ThetaPozzoCaldo <= t_g2_bin)) Or tcalda1ok) Then
                        'qui so quali sono gli ingressi (TFredda, ThetaPozzoCaldo) e questi sono compresi tra t_f1_bin e t_f2_bin e t_g1_bin e t_g2_bin

                        Dim TPiu0 As Double
                        TPiu0 = 0
                        ' Engine-driven units use the variant that also takes PTU and auxiliary
                        ' corners, and their auxiliary electric power is then set as PercAux
                        ' percent of (Pres + Putile) × 1000.
                        If boolEndotermico Then
                            calcoloPompaCorrente = CalcolaCopGuePutileCompEndo(Cop_BinC, Cop_BinB, Cop_BinA, Cop_BinD, Pu_BinC, Pu_BinB, Pu_BinA, Pu_BinD, _
                                                                         Pais_BinC, Pais_BinB, Pais_BinA, Pais_BinD, Paux_BinC, Paux_BinB, Paux_BinA, Paux_BinD, _
                                                                         t_f1_bin, t_f2_bin, coppia.Key, t_g1_bin, t_g2_bin, ThetaPozzoCaldo, 90, tcalda1ok, tfreddo1ok)
                            AusiliariElettrici_H_C = 1000 * (calcoloPompaCorrente.Pres + calcoloPompaCorrente.Putile) * calcoloPompaCorrente.PercAux / 100
                        Else
                            ' Other units interpolate only COP and useful power; TPiu0 is handed
                            ' to the call and is recorded in the row below.
                            calcoloPompaCorrente = CalcolaCopGuePutile(True, Cop_BinC, Cop_BinB, Cop_BinA, Cop_BinD, Pu_BinC, Pu_BinB, Pu_BinA, Pu_BinD, _
                                                                       t_f1_bin, t_f2_bin, coppia.Key, t_g1_bin, t_g2_bin, ThetaPozzoCaldo, 90, tcalda1ok, tfreddo1ok, TPiu0)

                        End If
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Dato di input TFredda: " & coppia.Key)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Dato di input TCalda: " & ThetaPozzoCaldo)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("tfredda1: " & t_f1_bin)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("tfredda2: " & t_f2_bin)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("tcalda1: " & t_g1_bin)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("tcalda2: " & t_g2_bin)

                        ' The row gains the bin temperature, the hot-sink temperature and TPiu0,
                        ' in that order, ahead of the interpolated COP.
                        binSommatoria.Add(coppia.Key)
                        binSommatoria.Add(ThetaPozzoCaldo)
                        binSommatoria.Add(TPiu0)

                        ' Clamping more than 5 °C beyond the table edge raises a flag; the flags
                        ' are only ever set to True here, never cleared.
                        If tfreddo1ok Then
                            'errore pesante se distanza da temperature reali a limite maggiore di 5°C
                            If Math.Abs(coppia.Key - t_f1_bin) > 5 OrElse Math.Abs(coppia.Key - t_f2_bin) > 5 Then
                                If Not HoErroreTemperatureFREDDE_RISC = True Then HoErroreTemperatureFREDDE_RISC = True
                            End If
                        End If


                        If tcalda1ok Then
                            'errore pesante se distanza da temperature reali a limite maggiore di 5°C
                            If Math.Abs(ThetaPozzoCaldo - t_g1_bin) > 5 OrElse Math.Abs(ThetaPozzoCaldo - t_g2_bin) > 5 Then
                                If Not HoErroreTemperatureCALDE_RISC Then HoErroreTemperatureCALDE_RISC = True
                            End If
                        End If


                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Cop/Gue: " & calcoloPompaCorrente.CopGuex)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("P utile: " & calcoloPompaCorrente.Putile)
                        If boolEndotermico Then
                            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("P termica utile disponibile con pompe endotermiche (per altri usi, ACS): " & calcoloPompaCorrente.Pres)

                        End If
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")
                        ' This is the COP before any part-load correction; the corrected one is
                        ' appended after the CR cases.
                        binSommatoria.Add(calcoloPompaCorrente.CopGuex)


                        ' The first matching cell wins; this leaves the column loop, and the check
                        ' after it leaves the row loop.
                        Exit For 'esco dal ciclo, ho trovato la Pompa corrente
                    End If
                Next
                If Not calcoloPompaCorrente Is Nothing Then Exit For
            Next

            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")

            Dim CR As Double 'fattore di carico durante il funzionamento


            ' CR is the load ratio, needed mean power / useful power, e.g. 14 / 20 = 0.7; CR is
            ' declared inside the loop with no initializer, so a zero Putile keeps the previous
            ' bin's CR (0 on the first bin).
            If Not calcoloPompaCorrente.Putile = 0 Then
                CR = FiHpin / calcoloPompaCorrente.Putile
            Else
                'Putile è ZERO: CR lo lascio come era...
                CR = CR
            End If


            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("CR (FCHhpth): " & CR)

            'nuovo BINij: Funzionamento a carico parziale (modulante)

            OreTotali = OreTotali + qhbinnetto
            ' OreTotali counts the net hours of every bin, active or not; at or below either
            ' cut-off temperature the pump is treated as off and its energies are zero.
            If coppia.Key <= ThetaHCutOffMin Or coppia.Key <= ThetaCutOff Then
                'siamo in "cut-off"... la pompa non si accende proprio
                QHhpout_bin = 0
                QHhpin_bin = 0
                QHhpaux_bin = 0
                ' In cut-off the whole bin demand is left to integration.
                QHint_bin = QHint_bin

                HoErroreCutOff_RISC = True
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Pompa in Cut-off")
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,hp,out,bin: " & QHhpout_bin)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,hp,in,bin: " & QHhpin_bin)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,hp,aux,bin: " & QHhpaux_bin)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,int,bin: " & QHint_bin)

            Else
                ' Activation hours count only bins above the cut-off temperatures.
                OreAttivazione = OreAttivazione + qhbinnetto
                ' Case 1 catches only a CR exactly equal to 1 as a Double; all values below 1,
                ' including 0, fall to Case Else.
                Select Case CR
                    Case Is > 1
                        ' Overload, e.g. Putile 10, 50 h, demand 700, COP 3.5: output 500, input
                        ' 142.9, integration 200, with auxiliaries charged for the full hours.
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("CR > 1: la pompa funziona a pieno carico ma non basta. necessaria integrazione")
                        'la pompa funziona allo stesso modo che se funzionasse a pieno carico
                        'il COP/GUE va bene SENZA correzione
                        QHhpout_bin = calcoloPompaCorrente.Putile * qhbinnetto
                        If calcoloPompaCorrente.CopGuex = 0 Then
                            QHhpin_bin = 0
                        Else
                            QHhpin_bin = QHhpout_bin / calcoloPompaCorrente.CopGuex
                        End If

                        'se CR>1: "EAUX,bin compresi anche gli ausiliari dell'evaporatore"
                        QHhpaux_bin = AusiliariElettrici_H_C / 1000 * qhbinnetto
                        QHint_bin = QHint_bin - QHhpout_bin
                        QHhpoutMax_bin = QHhpout_bin
                    ' Exact match: output equals useful power × hours, and nothing is left for
                    ' integration.
                    Case 1
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("CR = 1: la pompa funziona a pieno carico: il cop/gue è già corretto")

                        QHhpout_bin = calcoloPompaCorrente.Putile * qhbinnetto 'l'energia non cambia se funzionasse a pieno carico
                        If calcoloPompaCorrente.CopGuex = 0 Then
                            QHhpin_bin = 0
                        Else
                            QHhpin_bin = QHhpout_bin / calcoloPompaCorrente.CopGuex
                        End If
                        QHhpaux_bin = AusiliariElettrici_H_C / 1000 * qhbinnetto * CR
                        QHint_bin = 0
                        QHhpoutMax_bin = QHhpout_bin
                    ' Part load: the output is scaled by CR and the COP is corrected for the
                    ' reduced load.
                    Case Else
                        'CR < 1: la pompa funziona a carico parziale: devo correggere il cop/gue

                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("CR < 1: la pompa funziona a carico parziale: devo correggere il cop/gue")

                        Dim CopDC As Double 'cop/gue corretto durante il funzionamento
                        Dim CopBin_mod As Double
                        CopDC = calcoloPompaCorrente.CopGuex

                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("CopDC: " & CopDC)

                        ' The corrected COP depends on the uncorrected COP and CR; it is computed
                        ' by CalcolaCopABCD.
                        CopBin_mod = CalcolaCopABCD(CopDC, CR)
                        ' This overwrites CopGuex on the result object, so the corrected value is
                        ' what divides the output below and what is appended to the row.
                        If Not CopBin_mod = CopDC Then calcoloPompaCorrente.CopGuex = CopBin_mod

                        'Qhpout = Qhpout,dc(c) * sigmacor   Eq.3.4.2.29
                        QHhpout_bin = calcoloPompaCorrente.Putile * qhbinnetto * CR
                        ' Putile × hours × CR equals the bin demand, e.g. 20 × 50 × 0.7 = 700; a
                        ' zero COP gives zero input instead of a division error.
                        If calcoloPompaCorrente.CopGuex = 0 Then
                            QHhpin_bin = 0
                        Else
                            QHhpin_bin = QHhpout_bin / calcoloPompaCorrente.CopGuex
                        End If
                        'Eaux,bin = PaBC,aux,pi* sigmacor   Eq.3.4.2.32
                        QHhpaux_bin = AusiliariElettrici_H_C / 1000 * qhbinnetto * CR
                        'Qinth,bin = 0
                        QHint_bin = 0
                        ' The capacity output, useful power × hours (1000 in the example), is
                        ' tracked separately from the delivered output.
                        QHhpoutMax_bin = calcoloPompaCorrente.Putile * qhbinnetto

                End Select

                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("CR: " & CR)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Cop/Gue corretto: " & calcoloPompaCorrente.CopGuex)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,hp,out,bin: " & QHhpout_bin)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,hp,in,bin: " & QHhpin_bin)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,hp,aux,bin: " & QHhpaux_bin)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,int,bin (fabbisogno integrazione): " & QHint_bin)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")
            End If

            ' Bin results add into the month totals whatever branch ran, including the zeros from
            ' cut-off or inactive bins.
            QHhpout_mese = QHhpout_mese + QHhpout_bin
            QHhpaux_mese = QHhpaux_mese + QHhpaux_bin
            QHhpin_mese = QHhpin_mese + QHhpin_bin
            QHhpoutMax_mese = QHhpoutMax_mese + QHhpoutMax_bin
            QHint_mese = QHint_mese + QHint_bin
            'aggiungo alla tabella da salvare
            binSommatoria.Add(calcoloPompaCorrente.CopGuex)
            ' Only zone 0's load factor is recorded, followed by the four energies × 3.6, the
            ' kWh-to-MJ factor, matching the [kWh] labels of the monthly log.
            binSommatoria.Add(fcuebin_(0))

            binSommatoria.Add(QHhpout_bin * 3.6)
            binSommatoria.Add(QHhpin_bin * 3.6)
            binSommatoria.Add(QHhpaux_bin * 3.6)
            binSommatoria.Add(QHint_bin * 3.6)

        Next

        ' An empty bin set leaves no result object, so a blank one is created to hold the monthly
        ' totals.
        If calcoloPompaCorrente Is Nothing Then calcoloPompaCorrente = New RisCalcoloPompa

        ' Seasonal COP for the month = total output / total input; it stays 0 when no input was
        ' recorded.
        If Not QHhpin_mese = 0 Then
            COPGUEfh = QHhpout_mese / QHhpin_mese
        End If

        ' Monthly arrays are indexed by mese, which is zero-based, as the MonthName(mese + 1) in
        ' the log below shows.
        calcoloPompaCorrente.Ghbinmese(mese) = Ghbinmesetot
        calcoloPompaCorrente.COPGUEmese(mese) = COPGUEfh
        calcoloPompaCorrente.Sigmamese(mese) = Sigmamese
        calcoloPompaCorrente.QHhpout_mese(mese) = QHhpout_mese
        calcoloPompaCorrente.QHhpaux_mese(mese) = QHhpaux_mese
        calcoloPompaCorrente.QHint_mese(mese) = QHint_mese
        calcoloPompaCorrente.QHhpin_mese(mese) = QHhpin_mese
        calcoloPompaCorrente.QHhpoutMax_mese(mese) = QHhpoutMax_mese
        calcoloPompaCorrente.OreTotali(mese) = OreTotali
        calcoloPompaCorrente.OreAttivazione(mese) = OreAttivazione


        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("DATI MENSILI RISCALDAMENTO " & MonthName(mese + 1))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Ghbinmese TOT: " & calcoloPompaCorrente.Ghbinmese(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("COPGUEmese: " & calcoloPompaCorrente.COPGUEmese(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Sigmamese: " & calcoloPompaCorrente.Sigmamese(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,hp,out,mese [kWh]: " & calcoloPompaCorrente.QHhpout_mese(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,hp,aux,mese [kWh]: " & calcoloPompaCorrente.QHhpaux_mese(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,int,mese [kWh]: " & calcoloPompaCorrente.QHint_mese(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QH,hp,in,mese [kWh]: " & calcoloPompaCorrente.QHhpin_mese(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Ore Totali: " & calcoloPompaCorrente.OreTotali(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Ore Attivazione: " & calcoloPompaCorrente.OreAttivazione(mese))

        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")

        ' The same monthly values are copied into rcH so that they are held on the class as well
        ' as on the returned object.
        rcH.Ghbinmese(mese) = calcoloPompaCorrente.Ghbinmese(mese)
        rcH.COPGUEmese(mese) = calcoloPompaCorrente.COPGUEmese(mese)
        rcH.Sigmamese(mese) = calcoloPompaCorrente.Sigmamese(mese)
        rcH.QHhpout_mese(mese) = calcoloPompaCorrente.QHhpout_mese(mese)
        rcH.QHhpaux_mese(mese) = calcoloPompaCorrente.QHhpaux_mese(mese)
        rcH.QHint_mese(mese) = calcoloPompaCorrente.QHint_mese(mese)
        rcH.QHhpin_mese(mese) = calcoloPompaCorrente.QHhpin_mese(mese)
        rcH.QHhpoutMax_mese(mese) = calcoloPompaCorrente.QHhpoutMax_mese(mese)
        rcH.OreTotali(mese) = calcoloPompaCorrente.OreTotali(mese)
        rcH.OreAttivazione(mese) = calcoloPompaCorrente.OreAttivazione(mese)


        ' Only runs when at least one bin was active; each active bin becomes one line of the BIN
        ' file.
        If Not bincorrente_ Is Nothing Then
            If bincorrente_.Keys.Count > 0 Then

                Dim nomeFileBIN As String
                nomeFileBIN = GetNomeFileBIN(progettoCorrente.folderTemp)
                ' The file is opened in append mode, so repeated calls (other months, other
                ' generators) accumulate lines in the same file.
                Using stwr As New System.IO.StreamWriter(nomeFileBIN, True)
                    For Each chiave As Integer In bincorrente_.Keys
                        Dim sB As New System.Text.StringBuilder
                        ' Line layout: GUID, the letter H, bin temperature, month index, then the
                        ' stored values in order: gross hours, bin temperature, sink temperature,
                        ' TPiu0, COP, corrected COP, zone-0 load factor, and the four energies in
                        ' MJ.
                        sB.Append(GUID_XML & ",H," & chiave & "," & mese)
                        For Each valore As Double In bincorrente_(chiave)
                            ' Str writes a period as the decimal separator whatever the culture,
                            ' with a leading space for non-negative values.
                            sB.Append("," & Str(valore))
                        Next
                        stwr.WriteLine(sB)
                    Next
                    stwr.Close()
                End Using

            End If
        End If

        Return calcoloPompaCorrente
    End Function


    ''' <summary>
    ''' Fills aCc with ten factors; for modulating units it computes them from the load and the
    ''' fluid, otherwise it uses a fixed list.
    ''' </summary>
    Public Sub CreaTabellaCcCompressione()

        ReDim aCc(9)
        If TipoFunzionamento = E_TipoFunzionamento.Modulante Then
            ' Entry ni_b corresponds to a load of (ni_b + 1) / 10, so the entries cover 0.1 to
            ' 1.0.
            For ni_b As Int16 = 0 To 9
                Dim carico_ni As Single
                carico_ni = (ni_b + 1) / 10

                ' Only loads at or below CaricoMinimoModulazione get a reduced factor; above it
                ' the factor is 1.
                If carico_ni <= CaricoMinimoModulazione Then
                    If FluidoPompa = E_FluidoPompa.x_acqua Then
                        ' For water, e.g. Cc = 0.9 and load 0.3: 0.3 / (0.27 + 0.1) ≈ 0.81.
                        aCc(ni_b) = carico_ni / (Cc * (carico_ni) + (1 - Cc))
                    Else
                        ' For other fluids the factor falls linearly with the load: 1 − Cd × (1 −
                        ' load).
                        aCc(ni_b) = 1 - Cd * (1 - carico_ni)
                    End If
                Else
                    aCc(ni_b) = 1
                End If
            Next
        Else
            ' Non-modulating units use ten fixed factors that rise steadily to 1 in the last two
            ' entries.
            aCc(0) = 0.68
            aCc(1) = 0.77
            aCc(2) = 0.84
            aCc(3) = 0.89
            aCc(4) = 0.92
            aCc(5) = 0.95
            aCc(6) = 0.97
            aCc(7) = 0.99
            aCc(8) = 1
            aCc(9) = 1
        End If


    End Sub

    ''' <summary>
    ''' Fills aCd with one of two fixed ten-entry lists chosen by the operating mode.
    ''' </summary>
    Public Sub CreaTabellaCdAssorbimento()
        ReDim aCd(9)
        ' On/off units get the same list as the non-modulating aCc table.
        If TipoFunzionamento = E_TipoFunzionamento.OnOff Then
            aCd(0) = 0.68
            aCd(1) = 0.77
            aCd(2) = 0.84
            aCd(3) = 0.89
            aCd(4) = 0.92
            aCd(5) = 0.95
            aCd(6) = 0.97
            aCd(7) = 0.99
            aCd(8) = 1
            aCd(9) = 1

        Else

            ' Other modes get a list that reaches 1 from the seventh entry onward.
            aCd(0) = 0.72
            aCd(1) = 0.81
            aCd(2) = 0.88
            aCd(3) = 0.93
            aCd(4) = 0.97
            aCd(5) = 0.99
            aCd(6) = 1
            aCd(7) = 1
            aCd(8) = 1
            aCd(9) = 1

        End If

    End Sub

End Class
