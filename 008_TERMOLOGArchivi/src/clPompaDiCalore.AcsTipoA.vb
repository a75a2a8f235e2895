' Computes one month of domestic hot water (ACS) production by a heat pump, bin by bin over source
' temperature. It splits the month's demand into temperature bins (or one single bin) and moves
' the energy of bins outside the cut-off limits onto the bins that stay in range. For each
' remaining bin it finds the cell of the TFredda × TCalda performance grid that holds the bin
' temperature and TPozzoCaldo_ACS, and passes the four corners to the CalcolaCopGuePutile
' routines. From the returned COP/GUE and power it derives running hours, output, input and
' auxiliary energy. It adds these to the monthly totals in both the returned object and rcW, and
' appends one CSV line per bin to the BIN file.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe
Imports System.IO
Imports TERMOLOG.Strumenti
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.Web.Services
Imports Jayrock.Json.Conversion
Imports System.Text

Partial Public Class clPompaDiCalore
    Inherits TERMOLOG.Archivi.clGeneratoreBase_XML

#Region "pompa di calore"

    ''' <summary>
    ''' Qwdingiorno is the daily ACS demand; bin3 is replaced by a new dictionary that, on return,
    ''' maps each bin temperature that passed the cut-off test to the hours the heat pump runs in
    ''' it.
    ''' </summary>
    Function Pompa_ACS_tipoA(ByVal Qwdingiorno As Double, ByRef bin3 As Dictionary(Of Integer, Double)) As RisCalcoloPompa

        ' Under On Error Resume Next a statement that throws is skipped and execution goes on with
        ' the next one, so a failed step leaves its targets at their previous or default values
        ' instead of stopping the month's calculation.
        On Error Resume Next

        ' The C_Bin object receives this month's climate data and is used for sigma and, in
        ' monthly mode, for splitting the ACS demand into temperature bins.
        Dim c As New C_Bin(swrScrivi, iterazioneRISCALDAMENTO)
        c.ThetaHCutOffMax = 40 'parametrodecisionale
        c.DeltaThetaMese = DeltathetaMese
        c.GiorniMese = GiorniMese
        c.ThetaProgetto = ThetaProgetto
        c.Mese = mese
        c.ThetaMese = ThetaMese
        c.ZonaClimatica = ZonaClimatica
        c.Hmese = HMese

        Dim SigmaMese As Double
        ' SigmaMese is only written to the log in this method; in hourly mode it is fixed at 1
        ' rather than computed.
        If CalcoloOrario Then
            SigmaMese = 1
        Else
            SigmaMese = c.CalcolaSigmaMese
        End If

        If Not iterazioneRISCALDAMENTO And Not swrScrivi Is Nothing Then swrScrivi.WriteLine("sigmamese: " & SigmaMese)

        Dim H45, H47, H50, H55 As Double
        Dim P45, P47, P50, P55 As Double
        Dim Pt45, Pt47, Pt50, Pt55 As Double
        Dim A45, A47, A50, A55 As Double
        Dim t45, t50, t55, t60 As Double


        Dim TBin_ACS As Dictionary(Of Integer, Double)
        Dim tbin_ACSAusiliare As New Dictionary(Of Integer, Double)

        ' Both dictionaries are keyed by integer source temperature: TBin_ACS holds hours per bin
        ' and tbin_ACSAusiliare holds the ACS energy assigned to the same bin.
        Select Case FonteEnergia
            Case clPompaDiCalore.E_FonteEnergia.Aria, clPompaDiCalore.E_FonteEnergia.Acqua

                If CalcoloOrario Then

                    ' Hourly mode uses a single bin at the hourly cold-sink temperature, with
                    ' value 1 in both dictionaries.
                    TBin_ACS = New Dictionary(Of Integer, Double)
                    TBin_ACS.Add(CalcoloOrario_TemperaturaPozzoFreddo, 1)
                    tbin_ACSAusiliare.Add(CalcoloOrario_TemperaturaPozzoFreddo, 1)

                Else


                    ' Calcola_t_bin_ACS returns the hours per bin and fills tbin_ACSAusiliare with
                    ' the matching energy through its argument.
                    TBin_ACS = c.Calcola_t_bin_ACS(Qwdingiorno, tbin_ACSAusiliare)

                End If


            ' For other energy sources there is one bin at the month's design cold-source
            ' temperature, holding every hour of the month and the whole monthly demand; e.g. 30
            ' days and Qwdingiorno 5 give 150 in the energy dictionary.
            Case Else
                TBin_ACS = New Dictionary(Of Integer, Double)
                TBin_ACS.Add(TemperaturaProgettoSorgenteFredda(mese), GiorniMese(mese) * oreInUnGiorno)
                tbin_ACSAusiliare.Add(TemperaturaProgettoSorgenteFredda(mese), Qwdingiorno * GiorniMese(mese))

        End Select
        Dim tbinh As New Dictionary(Of Integer, Double)
        ' bin3 is always replaced here, so any dictionary the caller passed in is discarded.
        bin3 = New Dictionary(Of Integer, Double)
        Dim tbinhWs As New Dictionary(Of Integer, Double)

        ' tbinindex collects, per bin, the numbers written as one CSV line to the BIN file at the
        ' end of the method.
        Dim tbinindex As New Dictionary(Of Integer, List(Of Double))

        Dim risCalcoloPompaX As RisCalcoloPompa = Nothing


        Dim RisPompa As New RisCalcoloPompa


        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("- H e Q per bin -")
        Dim enumeratorBinH As System.Collections.Generic.Dictionary(Of Integer, Double).Enumerator = TBin_ACS.GetEnumerator()

        ' sumhbelowcutoff adds up the hours of bins that pass the cut-off test; sumqwbelowhcutoff
        ' adds up the energy of bins that fail it.
        Dim sumhbelowcutoff As Double
        Dim sumhWabove As Double
        Dim sumqwbelowhcutoff As Double


        While enumeratorBinH.MoveNext()
            Dim chiave As KeyValuePair(Of Integer, Double) = enumeratorBinH.Current

            ' A bin takes part in the calculation only if its temperature is at least
            ' ThetaWCutOffMin and strictly above ThetaCutOff; its hours then count towards the
            ' redistribution weights.
            If chiave.Key >= ThetaWCutOffMin And chiave.Key > ThetaCutOff Then

                tbinh.Add(chiave.Key, chiave.Value)
                sumhbelowcutoff = sumhbelowcutoff + chiave.Value
            Else
                ' A bin that fails the test adds only its energy to the pool moved onto the other
                ' bins; its hours are dropped.
                sumqwbelowhcutoff = sumqwbelowhcutoff + tbin_ACSAusiliare(chiave.Key)



            End If

            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Temperatura: " & chiave.Key)
            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("h: " & chiave.Value)
            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Qw bin: " & tbin_ACSAusiliare(chiave.Key))
            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")

            ' Every bin, in range or not, gets a list that starts with its hours; only bins that
            ' pass the cut-off get more values appended later.
            Dim listaDouble As New List(Of Double)
            listaDouble.Add(chiave.Value)

            tbinindex.Add(chiave.Key, listaDouble)

            listaDouble = Nothing
        End While

        enumeratorBinH.Dispose()

        If Not iterazioneRISCALDAMENTO And Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")
        Dim enumeratorBinHw As System.Collections.Generic.Dictionary(Of Integer, Double).Enumerator = TBin_ACS.GetEnumerator()
        While enumeratorBinHw.MoveNext()
            Dim chiave As KeyValuePair(Of Integer, Double) = enumeratorBinHw.Current
            ' Each passing bin gets its own energy plus a share of the cut-off pool in proportion
            ' to its hours. Example: bins of 100 h/50 and 300 h/150 with a pool of 40 get
            ' 50+40·100/400 = 60 and 150+30 = 180, so the 240 total is kept.
            If chiave.Key >= ThetaWCutOffMin And chiave.Key > ThetaCutOff Then
                tbinhWs.Add(chiave.Key, tbin_ACSAusiliare(chiave.Key) + (sumqwbelowhcutoff * chiave.Value) / sumhbelowcutoff)
            End If

        End While
        enumeratorBinHw.Dispose()

        ' For each passing bin, the method finds a grid cell, computes performance there and then
        ' derives running hours and energies.
        Dim enumeratorBin As System.Collections.Generic.Dictionary(Of Integer, Double).Enumerator = tbinh.GetEnumerator()
        While enumeratorBin.MoveNext()
            Dim chiave As KeyValuePair(Of Integer, Double) = enumeratorBin.Current
            risCalcoloPompaX = Nothing

            Dim tinputcaldeBin As List(Of Double) = tbinindex(chiave.Key)

            ' hr is running hours, hrp the fraction of bin hours, hrpcg the redistributed bin
            ' energy; ausilib, ausilibx and ausilelx are output, input and auxiliary electric
            ' energy.
            Dim hr, hrp, hrpcg, ausilib, ausilibx, ausilelx As Double

            ' The flags are reset for each bin and, once set inside the grid search, stay True for
            ' every later cell of that bin.
            Dim tcaldainputpozzo As Boolean = False
            Dim tfreddainputsorgente As Boolean = False

            ' The outer loop walks cold-source rows and the inner loop walks hot-sink columns
            ' until a cell matches.
            For ftmc As Integer = 0 To TFredda.Count - 1

                For ftmp As Integer = 0 To TCalda.Count - 1

                    ' Corner naming: 47 is (row, col), 50 is (row, col+1), 45 is (row+1, col) and
                    ' 55 is (row+1, col+1). t45/t60 bound the cold temperature and t50/t55 bound
                    ' the hot one.
                    H47 = CopGue(ftmc, ftmp)
                    P47 = PUtile(ftmc, ftmp)
                    Pt47 = PTU(ftmc, ftmp)
                    A47 = PAux(ftmc, ftmp)
                    t50 = TCalda(ftmp)
                    t45 = TFredda(ftmc)

                    ' In the last column or row the missing neighbours copy the current corner, so
                    ' the cell collapses to a line or a point instead of indexing past the grid.
                    If ftmp + 1 < TCalda.Count Then

                        H50 = CopGue(ftmc, ftmp + 1)
                        P50 = PUtile(ftmc, ftmp + 1)
                        Pt50 = PTU(ftmc, ftmp + 1)
                        A50 = PAux(ftmc, ftmp + 1)
                        t55 = TCalda(ftmp + 1)

                        If ftmc + 1 < TFredda.Count Then

                            H55 = CopGue(ftmc + 1, ftmp + 1)
                            P55 = PUtile(ftmc + 1, ftmp + 1)
                            Pt55 = PTU(ftmc + 1, ftmp + 1)
                            A55 = PAux(ftmc + 1, ftmp + 1)
                            t60 = TFredda(ftmc + 1)
                        Else
                            H55 = H50
                            P55 = P50
                            Pt55 = Pt50
                            A55 = A50
                            t60 = t45
                        End If
                    Else
                        H50 = H47
                        P50 = P47
                        Pt50 = Pt47
                        A50 = A47
                        t55 = t50
                    End If

                    If ftmc + 1 < TFredda.Count Then
                        H45 = CopGue(ftmc + 1, ftmp)
                        P45 = PUtile(ftmc + 1, ftmp)
                        Pt45 = PTU(ftmc + 1, ftmp)
                        A45 = PAux(ftmc + 1, ftmp)
                        t60 = TFredda(ftmc + 1)
                    Else
                        H45 = H47
                        P45 = P47
                        Pt45 = Pt47
                        A45 = A47
                        t60 = t45
                    End If

                    ' If the bin temperature lies outside the TFredda range, both cold bounds are
                    ' set to the nearest edge temperature and the flag makes the cell accept the
                    ' bin regardless of its range test.
                    If chiave.Key < TFredda.Item(0) Or chiave.Key > TFredda.Item(TFredda.Count - 1) Then

                        'se c'è la tfredda da input e devo restituire un oggetto

                        tfreddainputsorgente = True
                        ' Below the range, the 45/55 corners take values from the first row, with
                        ' column col+1 read only if it exists in that array.
                        If chiave.Key < TFredda.Item(0) Then
                            t60 = t45 ' vedi se c'è errore
                            t45 = TFredda.Item(0)
                            t60 = TFredda.Item(0)


                            H45 = CopGue(0, ftmp)


                            H55 = H45

                            If Not (CopGue.GetUpperBound(1) < ftmp + 1) Then
                                H55 = CopGue(0, ftmp + 1)
                            End If

                            P45 = PUtile(0, ftmp)
                            Pt45 = PTU(0, ftmp)
                            A45 = PAux(0, ftmp)

                            P55 = P45
                            Pt55 = Pt45
                            A55 = A45

                            If Not (PUtile.GetUpperBound(1) < ftmp + 1) Then
                                P55 = PUtile(0, ftmp + 1)
                            End If

                            If Not (PTU.GetUpperBound(1) < ftmp + 1) Then
                                Pt55 = PTU(0, ftmp + 1)
                            End If

                            If Not (PAux.GetUpperBound(1) < ftmp + 1) Then
                                A55 = PAux(0, ftmp + 1)
                            End If

                        Else
                            ' Above the range, the 47/50 corners take values from the last row.
                            t45 = TFredda.Item(TFredda.Count - 1)
                            t60 = TFredda.Item(TFredda.Count - 1)

                            H47 = CopGue(TFredda.Count - 1, ftmp)
                            H50 = H47

                            If Not (CopGue.GetUpperBound(1) < ftmp + 1) Then
                                H50 = CopGue(TFredda.Count - 1, ftmp + 1)
                            End If

                            P47 = PUtile(TFredda.Count - 1, ftmp)
                            Pt47 = PTU(TFredda.Count - 1, ftmp)
                            A47 = PAux(TFredda.Count - 1, ftmp)

                            P50 = P47
                            Pt50 = Pt47
                            A50 = A47

                            If Not (PUtile.GetUpperBound(1) < ftmp + 1) Then
                                P50 = PUtile(TFredda.Count - 1, ftmp + 1)

                            End If

                            If Not (PTU.GetUpperBound(1) < ftmp + 1) Then
                                Pt50 = PTU(TFredda.Count - 1, ftmp + 1)
                            End If

                            If Not (PAux.GetUpperBound(1) < ftmp + 1) Then
                                A50 = PAux(TFredda.Count - 1, ftmp + 1)
                            End If

                        End If

                    End If

                    ' The same edge handling applies to TPozzoCaldo_ACS against the TCalda range,
                    ' with columns in place of rows.
                    If TPozzoCaldo_ACS < TCalda.Item(0) Or TPozzoCaldo_ACS > TCalda.Item(TCalda.Count - 1) Then

                        tcaldainputpozzo = True
                        ' Below the hot range, the 50/55 corners come from the first column,
                        ' reading row+1 only if it exists.
                        If TPozzoCaldo_ACS < TCalda.Item(0) Then

                            t50 = TCalda.Item(0)
                            t55 = TCalda.Item(0)

                            H50 = CopGue(ftmc, 0)


                            H55 = H50

                            If Not (CopGue.GetUpperBound(0) < ftmc + 1) Then
                                H55 = CopGue(ftmc + 1, 0)
                            End If


                            P50 = PUtile(ftmc, 0)
                            Pt50 = PTU(ftmc, 0)
                            A50 = PAux(ftmc, 0)

                            P55 = P50
                            Pt55 = Pt50
                            A55 = A50

                            If Not (PUtile.GetUpperBound(0) < ftmc + 1) Then
                                P55 = PUtile(ftmc + 1, 0)
                            End If

                            If Not (PTU.GetUpperBound(0) < ftmc + 1) Then
                                Pt55 = PTU(ftmc + 1, 0)
                            End If

                            If Not (PAux.GetUpperBound(0) < ftmc + 1) Then
                                A55 = PAux(ftmc + 1, 0)
                            End If

                        Else
                            ' Above the hot range, the 47/45 corners come from the last column.
                            t50 = TCalda.Item(TCalda.Count - 1)
                            t55 = TCalda.Item(TCalda.Count - 1)

                            H47 = CopGue(ftmc, TCalda.Count - 1)

                            H45 = H47

                            If Not (CopGue.GetUpperBound(0) < ftmc + 1) Then
                                H45 = CopGue(ftmc + 1, TCalda.Count - 1)
                            End If

                            P47 = PUtile(ftmc, TCalda.Count - 1)
                            Pt47 = PTU(ftmc, TCalda.Count - 1)
                            A47 = PAux(ftmc, TCalda.Count - 1)

                            P45 = P47
                            Pt45 = Pt47
                            A45 = A47

                            If Not (PUtile.GetUpperBound(0) < ftmc + 1) Then
                                P45 = PUtile(ftmc + 1, TCalda.Count - 1)
                            End If

                            If Not (PTU.GetUpperBound(0) < ftmc + 1) Then
                                Pt45 = PTU(ftmc + 1, TCalda.Count - 1)
                            End If

                            If Not (PAux.GetUpperBound(0) < ftmc + 1) Then
                                A45 = PAux(ftmc + 1, TCalda.Count - 1)
                            End If
                        End If

                    End If

                    ' In VB And binds tighter than Or, so each group reads "(inside bounds) Or
                    ' out-of-range flag", and both groups must hold for the cell to be used.
                    If (chiave.Key >= t45 And chiave.Key <= t60 Or tfreddainputsorgente) And (TPozzoCaldo_ACS >= t50 And TPozzoCaldo_ACS <= t55 Or tcaldainputpozzo) Then

                        Dim bpp As Double = 0
                        If boolEndotermico Then
                            ' The engine-driven path passes all four corner sets of useful power,
                            ' total power and auxiliary percentage. It sets the class field
                            ' AusiliariElettrici_W from (Pres+Putile)·PercAux/100, scaled by 1000.
                            risCalcoloPompaX = CalcolaCopGuePutileCompEndo(H47, H50, H45, H55, P47, P50, P45, P55, Pt47, Pt50, Pt45, Pt55, A47, A50, A45, A55, t45, t60, chiave.Key, t50, t55, TPozzoCaldo_ACS, 90, tcaldainputpozzo, tfreddainputsorgente)
                            AusiliariElettrici_W = 1000 * (risCalcoloPompaX.Pres + risCalcoloPompaX.Putile) * risCalcoloPompaX.PercAux / 100
                        Else
                            ' The electric path passes only COP/GUE and useful power; bpp is
                            ' recorded afterwards with whatever value it holds after the call.
                            risCalcoloPompaX = CalcolaCopGuePutile(False, H47, H50, H45, H55, P47, P50, P45, P55, t45, t60, chiave.Key, t50, t55, TPozzoCaldo_ACS, 90, tcaldainputpozzo, tfreddainputsorgente, bpp)

                        End If

                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Dato di input TFredda: " & chiave.Key)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Dato di input TCalda: " & TPozzoCaldo_ACS)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("tfredda1: " & t45)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("tfredda2: " & t60)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("tcalda1: " & t50)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("tcalda2: " & t55)

                        ' The bin's list now gets cold temperature, hot temperature and bpp after
                        ' the hours it already holds.
                        tinputcaldeBin.Add(chiave.Key)
                        tinputcaldeBin.Add(TPozzoCaldo_ACS)
                        tinputcaldeBin.Add(bpp)

                        ' Warnings are raised only outside the heating iteration and only when a
                        ' temperature lies more than 5 degrees from the grid edge it was clamped
                        ' to. For example, a grid starting at -7 with a bin at -15 gives 8 and
                        ' sets the flag.
                        If Not iterazioneRISCALDAMENTO Then
                            If (tfreddainputsorgente) Then
                                If Math.Abs(chiave.Key - t45) > 5 Or Math.Abs(chiave.Key - t60) > 5 Then
                                    If Not HoErroreTemperatureFREDDE_ACS Then
                                        HoErroreTemperatureFREDDE_ACS = True
                                    End If

                                End If

                            End If
                            If (tcaldainputpozzo) Then
                                If Math.Abs(TPozzoCaldo_ACS - t50) > 5 Or Math.Abs(TPozzoCaldo_ACS - t55) > 5 Then
                                    If Not HoErroreTemperatureCALDE_ACS Then
                                        HoErroreTemperatureCALDE_ACS = True
                                    End If
                                End If
                            End If
                        End If


                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Cop/Gue: " & risCalcoloPompaX.CopGuex)
                        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("P utile: " & risCalcoloPompaX.Putile)

                        ' COP/GUE and a fixed 0 complete the performance part of the list.
                        tinputcaldeBin.Add(risCalcoloPompaX.CopGuex)
                        tinputcaldeBin.Add(0)

                        ' The first matching cell ends the column loop, and the check below ends
                        ' the row loop, so later cells are never evaluated.
                        Exit For
                    End If
                Next
                If Not risCalcoloPompaX Is Nothing Then
                    Exit For
                End If

            Next

            ' hrpcg is the bin energy after redistribution, and is used below for the backup
            ' share.
            hrpcg = tbinhWs.Item(chiave.Key)
            If boolEndotermico Then
                ' Running hours are the bin's own energy divided by power, capped at the bin
                ' hours. For example, 100 h, energy 60 and power 2 give 30 h and a fraction of
                ' 0.3.
                hr = Math.Min(chiave.Value, tbin_ACSAusiliare(chiave.Key) / risCalcoloPompaX.Pres)
                hrp = hr / chiave.Value
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("TbinmeseWth [h]: " & hr)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("FCwbin: " & hrp)
                RisPompa.FCw(mese) += hr
                bin3.Add(chiave.Key, hr)
                ' In the engine-driven path, input energy is set equal to the product of hours and
                ' Pres.
                ausilib = hr * risCalcoloPompaX.Pres
                ausilibx = ausilib
                ausilelx = AusiliariElettrici_W / 1000 * hr
            Else

                hr = Math.Min(chiave.Value, tbin_ACSAusiliare(chiave.Key) / risCalcoloPompaX.Putile)
                hrp = hr / chiave.Value
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("TbinmeseWth [h]: " & hr)
                If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("FCwbin: " & hrp)
                RisPompa.FCw(mese) += hr
                bin3.Add(chiave.Key, hr)
                ausilib = hr * risCalcoloPompaX.Putile
                ' Input energy is output divided by COP/GUE, and falls to 0 when COP/GUE is 0 to
                ' avoid dividing by zero.
                ausilibx = IIf(risCalcoloPompaX.CopGuex <> 0, ausilib / risCalcoloPompaX.CopGuex, 0)
                ' Auxiliary energy uses the current AusiliariElettrici_W field, in watts converted
                ' to kW, times running hours; the electric path does not set that field here.
                ausilelx = AusiliariElettrici_W / 1000 * hr
            End If


            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Qwoutbin: " & ausilib)

            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Qwinbin: " & ausilibx)

            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Qwelauxbin: " & ausilelx)

            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")

            tinputcaldeBin.Add(hrp)
            ' Energies are stored multiplied by 3.6, the kWh-to-MJ factor, while the monthly
            ' totals below stay in kWh.
            tinputcaldeBin.Add(ausilib * 3.6)
            tinputcaldeBin.Add(ausilibx * 3.6)
            tinputcaldeBin.Add(ausilelx * 3.6)
            tinputcaldeBin.Add(0)

            RisPompa.QWoutmese(mese) += ausilib
            RisPompa.QWelmese(mese) += ausilelx
            RisPompa.QWinmese(mese) += ausilibx
            ' Backup energy is the redistributed demand minus what the heat pump delivered. For
            ' example, demand 60 against a capped output of 50 leaves 10.
            RisPompa.QWbumese(mese) += hrpcg - ausilib
        End While
        enumeratorBin.Dispose()

        ' FCw turns the summed running hours into a fraction of the month's hours.
        RisPompa.FCw(mese) = RisPompa.FCw(mese) / (oreInUnGiorno * GiorniMese(mese))

        ' The monthly results are mirrored into rcW so the class-level result matches the returned
        ' object.
        rcW.FCw(mese) = RisPompa.FCw(mese)
        rcW.QWoutmese(mese) = RisPompa.QWoutmese(mese)
        rcW.QWelmese(mese) = RisPompa.QWelmese(mese)
        rcW.QWinmese(mese) = RisPompa.QWinmese(mese)
        rcW.QWbumese(mese) = RisPompa.QWbumese(mese)

        ' When there is demand but the heat pump took no input energy, for example because no bin
        ' passed the cut-off, the whole monthly demand is charged to backup.
        If Qwdingiorno * GiorniMese(mese) <> 0 And RisPompa.QWinmese(mese) = 0 Then
            RisPompa.QWbumese(mese) = Qwdingiorno * GiorniMese(mese)
            rcW.QWbumese(mese) = RisPompa.QWbumese(mese)
        End If

        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("")
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("DATI MENSILI ACS " & MonthName(mese + 1))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QWoutmese [kWh]: " & RisPompa.QWoutmese(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QWelmese [kWh]: " & RisPompa.QWelmese(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QWinmese [kWh]: " & RisPompa.QWinmese(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("QWbumese [kWh]: " & RisPompa.QWbumese(mese))
        If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("FCw: " & RisPompa.FCw(mese))

        If Not tbinindex Is Nothing AndAlso tbinindex.Keys.Count > 0 Then

            Dim sFile As String = GetNomeFileBIN(progettoCorrente.folderTemp)

            ' The BIN file is opened in append mode, so each call adds lines to what earlier
            ' months or calls wrote.
            Using swr As New StreamWriter(sFile, True)
                Dim iterKeys As Dictionary(Of Integer, List(Of Double)).KeyCollection.Enumerator

                iterKeys = tbinindex.Keys.GetEnumerator

                While iterKeys.MoveNext
                    Dim TT As Integer = iterKeys.Current
                    Dim sb As New StringBuilder
                    ' Each line is GUID, the letter A, bin temperature and month index, followed
                    ' by the bin's values in the order they were appended.
                    sb.Append(GUID_XML & ",A," & CStr(TT) & "," & mese)

                    For Each v As Double In tbinindex.Item(TT)
                        ' Str always writes a period as decimal separator and a leading space
                        ' before non-negative numbers, so the CSV does not depend on the machine's
                        ' culture settings.
                        sb.Append("," & Str(v))
                    Next

                    swr.WriteLine(sb)
            End While

            End Using

        End If


        ' The returned object carries only this month's entries, while rcW and bin3 are updated as
        ' side effects.
        Return RisPompa

    End Function

#End Region

End Class
