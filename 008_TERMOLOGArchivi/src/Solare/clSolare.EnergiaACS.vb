Namespace Solare
Partial Public Class clSolare
    Implements System.Xml.Serialization.IXmlSerializable

#Region "Carica Salva"
    Public Function Carica(ByVal usaNuoviDatiClimatici As Boolean) As Boolean
        ' Returns False without touching any state when no path is set or the file does not exist.
        ' Errors raised while parsing are not caught here.
        If p_pathSlrX = "" Then Return False
        Dim f As New System.IO.FileInfo(p_pathSlrX)
        If Not f.Exists Then Return False

        ' Legge il file contenente i dati della zona
        Dim sr As New System.IO.StreamReader(p_pathSlrX)
        Dim xrTube As New System.Xml.XmlTextReader(sr)

        Try
            ReadXml(xrTube)
        Finally
            xrTube.Close()
            sr.Close()
        End Try

        ' The flag is set to True on every successful load. RecuperoDatiComune then reloads the
        ' climate data, but when the database path is empty or the file is missing it exits before
        ' clearing anything, so the monthly arrays read from the file are kept.
        Utilizza_DatiClimatici_10349_2013 = True
        RecuperoDatiComune()

        Return True

    End Function
    Public Sub Salva()
        On Error Resume Next

        Dim bOK As Boolean
        Dim pathTemp As String = ""
        If p_pathSlrX = "" Then
            bOK = True
            ' With no path, the data go to a new temporary name with ".slrx" appended. The path is
            ' reset to empty and the temporary files are removed afterwards, so the object still
            ' reports no saved file. Errors while writing are ignored.
            pathTemp = My.Computer.FileSystem.GetTempFileName
            p_pathSlrX = pathTemp & ".slrx"
        End If

        Dim SW As New System.IO.StreamWriter(p_pathSlrX)

        Dim xmlTXTtube As New System.Xml.XmlTextWriter(SW)
        WriteXml(xmlTXTtube)

        xmlTXTtube.Close()
        SW.Close()

        If bOK Then
            System.IO.File.Delete(pathTemp)
            System.IO.File.Delete(p_pathSlrX)
            p_pathSlrX = ""
        End If
    End Sub
#End Region
    Public Shared Function RecuperaLatitudineComune(ByVal Comune As String, ByVal nomeDBPerComune As String) As Single
        On Error Resume Next
        Dim Lat As Single = 0
        ' Only the program's own database goes through the SqlCE lookup; any other database name
        ' uses the relation lookup. Any error leaves the latitude at 0.
        If nomeDBPerComune = Strumenti.Programma.Nome_db Or nomeDBPerComune = Strumenti.Programma.Nome_db Then
            '-->compatibilità con vampa vecchio che presentava solo i dati in formato sessagesimale
            Lat = Elementi.Comune.RecuperaLatitudineComune_SqlCE(Comune)
        Else
            Lat = Elementi.Comune.RecuperaLatitudineComune_Relazione(Comune, nomeDBPerComune)
        End If
        Return Lat
    End Function
    Public Sub RecuperoDatiComune()
        On Error Resume Next

        If p_nomeDBPerComune = "" Then
            Exit Sub
        ElseIf Not System.IO.File.Exists(p_nomeDBPerComune) Then
            Exit Sub
        End If

        Dim Comune As New Elementi.Comune
        Comune.RetrieveFromDb(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(p_Comune, False), p_nomeDBPerComune, Nothing)
        RecuperoDatiComune(Comune)
        Comune = Nothing
    End Sub
    Public Sub RecuperoDatiComune(ByVal Comune As Elementi.Comune)
        On Error Resume Next
        ' Monthly arrays and season dates are cleared before the Nothing check, so a missing
        ' municipality leaves all of them at zero.
        Array.Clear(p_Hdiffusa_kWh, 0, 12)
        Array.Clear(p_Hdiretta_kWh, 0, 12)
        Array.Clear(p_Hdiffusa_piu_diretta_kWh, 0, 12)
        Array.Clear(p_Testerna, 0, 12)
        Array.Clear(p_ggMeseRiscaldamento, 0, 12)

        p_MeseINIZIALE = 0
        p_MeseFINALE = 0
        p_GiornoINIZIALE = 0
        p_GiornoFINALE = 0

        If Comune Is Nothing Then
            Exit Sub
        End If

        p_MeseINIZIALE = Comune.MeseINIZIALE_RISC
        p_MeseFINALE = Comune.MeseFINALE_RISC
        p_GiornoINIZIALE = Comune.GiornoINIZIALE_RISC
        p_GiornoFINALE = Comune.GiornoFINALE_RISC

        Latitudine_Sessagesimale = Comune.Latitudine_sessagesimale
        Dim n As Int16

        For n = 0 To 11
            ' Irradiation arrives in MJ/m² and is stored in kWh/m², since 1 kWh = 3.6 MJ. For
            ' example, 36 MJ/m² becomes 10 kWh/m².
            p_Hdiffusa_kWh(n) = Comune.Irradiazione_Diffusa_H_2013(n) / 3.6
            p_Hdiretta_kWh(n) = Comune.Irradiazione_Diretta_H_2013(n) / 3.6
            p_Testerna(n) = Comune.Temperatura_MediaMensile_2013(n)

            p_Temperatura_MediaAnnuale = Comune.Temperatura_MediaAnnuale_2013
            p_Hdiffusa_piu_diretta_kWh(n) = p_Hdiffusa_kWh(n) + p_Hdiretta_kWh(n)

            ' This must run after the season months and days are assigned above, because the day
            ' count depends on them.
            p_ggMeseRiscaldamento(n) = CalcolaNumeroGiorniMese(n + 1)
        Next
    End Sub
    Private Sub CalcolaEnergiaCaptata()
        On Error Resume Next

        Array.Clear(p_EnergiaCaptata_TieneConto_Ostruzioni, 0, 12)
        Array.Clear(p_EnergiaCaptata_NONTieneConto_Ostruzioni, 0, 12)

        ' The sun model is rebuilt from the current latitude, so the municipality data must be
        ' loaded before this runs.
        AggiornaSole()

        Dim AreaTotale As Double
        Dim FraizonePannello As Double
        Dim AzimutRad As Double
        Dim inclinRad As Double
        Dim Idiff As Double
        Dim Idir As Double
        Dim Riflettanza As Double

        Dim i As Integer
        For i = 0 To Pannelli.Count - 1
            AreaTotale += Pannelli(i).Area
        Next

        ' With no panels, or a total area of zero, both arrays stay at zero.
        If AreaTotale <= 0 Then Exit Sub

        FraizonePannello = 1
        Riflettanza = intRiflettivitàSuolo

        For i = 0 To 11
            For k As Integer = 0 To Pannelli.Count - 1
                FraizonePannello = Pannelli(k).Area / AreaTotale
                ' Each panel is weighted by its share of the total area, and dividing by 3.6 turns
                ' the MJ/m² results back into kWh/m². Panels of 2 and 6 m² get 0.25 and 0.75
                ' before the division.
                FraizonePannello = FraizonePannello / 3.6
                AzimutRad = Pannelli(k).Azimut * (Math.PI / 180)
                inclinRad = Pannelli(k).Inclinazione * (Math.PI / 180)
                Idiff = p_Hdiffusa_kWh(i) * 3.6
                Idir = p_Hdiretta_kWh(i) * 3.6

                ' Each total is added right after the call with the matching obstruction flag:
                ' first without obstacles, then with them.
                p_Sole.Calcola_IRRADIANZA_PerBetaGamma(False, i, AzimutRad, inclinRad, Riflettanza, Idiff, Idir, p_Ostacoli)
                p_EnergiaCaptata_NONTieneConto_Ostruzioni(i) += FraizonePannello * p_Sole.H_MM_SenzaOstruzioni(i)

                p_Sole.Calcola_IRRADIANZA_PerBetaGamma(True, i, AzimutRad, inclinRad, Riflettanza, Idiff, Idir, p_Ostacoli)
                p_EnergiaCaptata_TieneConto_Ostruzioni(i) += FraizonePannello * p_Sole.H_MM_ConOstruzioni(i)
            Next
        Next
    End Sub
    Public Sub AggiornaSole()
        On Error Resume Next

        p_Sole = New clSole(Latitudine_Sessagesimale)

    End Sub
    Private Function CalcolaNumeroGiorniMese(ByVal mese As Integer, Optional ByRef ggEstivo As Integer = 0) As Integer
        On Error Resume Next

        mese = Math.Abs(mese)
        ' Trovo il numero di giorni nel mese.
        Dim intDays As Integer = ClGlobal.GiorniDiUnMese(mese)

        'calcolo primo e ultimo mese

        If mese = p_MeseINIZIALE Then
            ' Season months run from 1 to 12. In the first month the days before the start day are
            ' excluded: a season starting on 15 October counts 31 - 14 = 17 days.
            ggEstivo = p_GiornoINIZIALE - 1
            intDays = intDays - ggEstivo

        ElseIf mese = p_MeseFINALE Then
            ' In the last month the days after the end day are excluded: a season ending on 15
            ' April counts 30 - 15 = 15 days.
            ggEstivo = intDays - p_GiornoFINALE
            intDays = intDays - ggEstivo

        ElseIf mese > p_MeseFINALE And mese < p_MeseINIZIALE Then
            ' Months strictly between the final and the initial month get 0 heating days, which
            ' only happens when the season wraps the year end. With no season loaded (both months
            ' 0), every month counts in full. ggEstivo receives the excluded days.
            ggEstivo = intDays
            intDays = 0
        End If

        Return intDays

    End Function

#Region "Stringhe per certificati"
    Private Function LatitudineStringa() As String

        'Latitudine
        Dim lat As String
        ' The fractional degree is shown as minutes, so 45.5 gives "45° 30'". A fraction under
        ' 0.01 shows degrees only.
        If Math.Abs((Latitudine_Sessagesimale - Math.Floor(Latitudine_Sessagesimale))) < 0.01 Then
            lat = Math.Floor(Latitudine_Sessagesimale) & "° "
        Else
            lat = Math.Floor(Latitudine_Sessagesimale) & "° " & Format(((Latitudine_Sessagesimale - Math.Floor(Latitudine_Sessagesimale)) * 60), "0") & "'"
        End If
        Return lat
    End Function
    Private Sub settaUm()

        testo_Um = Strumenti.Formattazione.UMEnergia

        ' coeff_Um converts stored MJ to the display unit. Any unit other than kWh or MJ leaves
        ' coeff_Um unchanged.
        Select Case Strumenti.Formattazione.UMEnergia
            Case "kWh"
                coeff_Um = 1 / 3.6
            Case "MJ"
                coeff_Um = 1
        End Select
    End Sub
#End Region
    Public Function getOrientamentoString() As String
        'controlli
        Select Case Pannelli(0).Azimut
            ' Azimuth 0 is South, with positive values turning West and negative East. Only the
            ' exact multiples of 45 listed give a name; anything else, -180 included, returns an
            ' empty string. Only the first panel is read, and Pannelli must hold at least one.
            Case 0
                Return "Sud"
            Case 45
                Return "Sud-Ovest"
            Case 90
                Return "Ovest"
            Case 135
                Return "Nord-Ovest"
            Case 180
                Return "Nord"
            Case -135
                Return "Nord-Est"
            Case -90
                Return "Est"
            Case -45
                Return "Sud-Est"
            Case Else
                Return ""
        End Select
    End Function
    Public Function getInclinazionePerc() As Single
        ' Slope in percent is 100 · tan(tilt): 30° gives about 57.7 and 45° gives 100. Steeper
        ' tilts are capped at 100.
        Dim iP As Single = 100 * Math.Tan(Inclinazione * Math.PI / 180)

        If iP > 100 Then iP = 100
        Return iP

    End Function
    Public Sub Calcolo_ProduzioneEnergiaSolare(ByVal area As Double, ByVal nMese As Integer)
        On Error Resume Next

        Dim bPiuEsterno As Single
        Dim mPiuEsterno As Single
        Dim fPiuEsterno As Single
        Dim tPiuEsterno As Single
        Dim zPiuEsterno As Single
        Dim ePiuEsterno As Single

        'tutti gli input necessari sono nella schermata di inserimento dati
        '-------------------------------------------------------------------------------------------
        'parametri caratteristici dell'impianto
        Select Case cmbTipoDiSistema
            Case 0
                bPiuEsterno = 1.029
                mPiuEsterno = -0.065
                fPiuEsterno = -0.245
                tPiuEsterno = 0.0018
                zPiuEsterno = 0.0215
                ePiuEsterno = 0
            Case 1
                bPiuEsterno = 0.863
                mPiuEsterno = -0.147
                fPiuEsterno = -0.263
                tPiuEsterno = 0.008
                zPiuEsterno = 0.029
                ePiuEsterno = 0.025
        End Select
        '-------------------------------------------------------------------------------------------
        Dim FC_t As Double
        ' Month length in millions of seconds, with nMese 0-based. The fixed non-leap year 2010
        ' always gives February 28 days. January gives 86400 × 31 / 1000000 = 2.6784.
        FC_t = (86400 * DateTime.DaysInMonth(2010, nMese + 1)) / 1000000

        'delta T su base medensile in °C - Formula D.3
        If p_SiACS Then p_deltaTACS(nMese) = 11.6 + 1.18 * p_tetaEr + 3.86 * p_tetaO - 1.32 * p_Testerna(nMese) - p_Testerna(nMese)
        If p_SiRISC Then p_deltaTRisc(nMese) = 100 - p_Testerna(nMese)

        'calcolo fattori di Formula D.4
        'QH_gn_out, Q_gn_w_out estratti da resocontoPerdite
        'calcolo percentuali di carico corretto pW e pH
        If p_SiACS Then
            If p_SiRISC Then
                'caso ACS e riscaldamento
                If p_QH_gn_out(nMese) = 0 And p_Q_gn_w_out(nMese) = 0 Then
                    ' With both demands zero the load is split evenly. Otherwise PW and PH are
                    ' each service's share and add up to 1: heating 300 and hot water 100 give PW
                    ' 0.25 and PH 0.75.
                    p_PW(nMese) = 0.5
                Else
                    p_PW(nMese) = p_Q_gn_w_out(nMese) / (p_QH_gn_out(nMese) + p_Q_gn_w_out(nMese))
                End If
            Else
                'caso solo ACS
                p_PW(nMese) = 1
            End If
        End If

        If p_SiRISC Then
            If p_SiACS Then
                'caso ACS e riscaldamento
                If p_QH_gn_out(nMese) = 0 And p_Q_gn_w_out(nMese) = 0 Then
                    p_PH(nMese) = 0.5
                Else
                    p_PH(nMese) = p_QH_gn_out(nMese) / (p_QH_gn_out(nMese) + p_Q_gn_w_out(nMese))
                End If
            Else
                'caso solo riscaldamento
                p_PH(nMese) = 1
            End If
        End If


        'Uone in kWh/m²
        ' se accumulo che segue Vbu, Vnom dipende dal mese
        '-------------------------------------personale VAMPA ----------------------------------------
        Dim Vus As Double = 0 'volume minimo di accumulo sanitario (l)
        ' Vus stays 0 when there is no storage or the volume is computed automatically; in those
        ' cases fst below is set to 1 without using it.
        If p_SiACCUMULO Then
            If Not p_Acc_CalcoloAutomatico_Vnom Then
                If p_Acc_cmbConfigurazioneImpianto = 0 Then
                    Vus = p_Acc_Vnom
                Else
                    ' The backup share f_aux = CoeffX · Vbu / Vnom is removed from the solar
                    ' volume. Vnom 300 l, Vbu 100 l and CoeffX 1 give f_aux 0.333 and Vus 200 l.
                    p_f_aux(nMese) = p_Acc_CoeffX(nMese) * p_Acc_Vbu / p_Acc_Vnom

                    'Formula D.15-a e D.15-b
                    Vus = p_Acc_Vnom * (1 - p_f_aux(nMese))
                End If
            End If
        End If
        '---------------------------------------------------------------------------------------------

        'Formula D.10
        'rapporto tra energia richiesta solo ACS e solo riscaldamento ed energia termica specifica di riferimento
        'fattore fst limitato a 1 se il sistema non possiede un accumulo
        If p_SiACS Then
            If p_SiACCUMULO Then
                If p_Acc_CalcoloAutomatico_Vnom Then
                    p_fstACS(nMese) = 1
                Else
                    ' fst = (area · P · 75 / Vus)^0.25, so 4 m², P = 1 and Vus 300 l give 1.
                    p_fstACS(nMese) = (area * p_PW(nMese) * 75 / Vus) ^ 0.25
                End If
            Else
                p_fstACS(nMese) = 1
            End If
        End If
        If p_SiRISC Then
            If p_SiACCUMULO Then
                If p_Acc_CalcoloAutomatico_Vnom Then
                    p_fstRisc(nMese) = 1
                Else
                    p_fstRisc(nMese) = (area * p_PH(nMese) * 75 / Vus) ^ 0.25
                End If
            Else
                p_fstRisc(nMese) = 1
            End If
        End If

        'Formula D.7
        'valori di riferimento del rendimento del collettore
        Dim UOne As Double
        ' In minimum-area mode the loss coefficient is computed and stored in ULoop. Otherwise the
        ' last stored ULoop is reused, so a call in that mode must come first. a1 = 3.5, a2 =
        ' 0.015 and 4 m² give 3.5 + 0.6 + 7/4 = 5.85.
        If p_boolCalcolaAreaMinimaNecessaria Then
            'per calcolare l'area minima di collettori solari
            UOne = a1 + 40 * a2 + (5 + 0.5 * area) / area
            ULoop = UOne
        Else
            UOne = ULoop
        End If

        'I parametri della retta possiedono valore prestaevlarix unico per tutti i mesi
        'Formula D.8-a
        If p_SiACS Then
            ' EtaLoop and Eta0 are percentages. FC_t is in millions of seconds, so the numerator
            ' comes out in MJ, and the kWh demand is multiplied by 3.6 to match.
            p_XW(nMese) = area * p_PW(nMese) * UOne * (EtaLoop / 100) * p_deltaTACS(nMese) * p_fstACS(nMese) * FC_t / (p_Q_gn_w_out(nMese) * 3.6)
            ' A zero demand makes the division give Infinity or NaN; either way the result ends as
            ' 0.
            If p_Q_gn_w_out(nMese) = 0 Or Single.IsNaN(p_XW(nMese)) Then p_XW(nMese) = 0
        End If


        'Formula D.8-b
        If p_SiRISC Then
            p_XH(nMese) = area * p_PH(nMese) * UOne * (EtaLoop / 100) * p_deltaTRisc(nMese) * p_fstRisc(nMese) * FC_t / (p_QH_gn_out(nMese) * 3.6)
            If p_QH_gn_out(nMese) = 0 Or Single.IsNaN(p_XH(nMese)) Then p_XH(nMese) = 0
        End If

        '-------------------------------------Modelli 10349 selezionati dall'utente----------------------------
        '----------------------------------------------------------------------------------
        'Formula 16.16
        If p_SiACS Then
            ' The collected energy and the demand are both in kWh, so no conversion is needed. The
            ' collected energy comes from CalcolaEnergiaCaptata, which must run first, and a zero
            ' demand sets Y to 0.
            p_YW(nMese) = area * p_PW(nMese) * IAM * (EtaLoop / 100) * (Eta0 / 100) * p_EnergiaCaptata_TieneConto_Ostruzioni(nMese) / p_Q_gn_w_out(nMese)
            If p_Q_gn_w_out(nMese) = 0 Then p_YW(nMese) = 0
        End If

        'Formula 16.16
        If p_SiRISC Then
            p_YH(nMese) = area * p_PH(nMese) * IAM * (EtaLoop / 100) * (Eta0 / 100) * p_EnergiaCaptata_TieneConto_Ostruzioni(nMese) / p_QH_gn_out(nMese)
            If p_QH_gn_out(nMese) = 0 Then p_YH(nMese) = 0
        End If

        'Formula D.5
        If p_SiACS Then
            ' The coefficients come from the system type. Types 0 and 1 have their own sets; any
            ' other value leaves all of them 0 and the fraction 0. Negative results are raised to
            ' 0.
            p_FrazioneSolare_W(nMese) = bPiuEsterno * p_YW(nMese) + mPiuEsterno * p_XW(nMese) + fPiuEsterno * p_YW(nMese) ^ 2 + tPiuEsterno * p_XW(nMese) ^ 2 + zPiuEsterno * p_YW(nMese) ^ 3 + ePiuEsterno * p_XW(nMese) ^ 3
            If p_FrazioneSolare_W(nMese) < 0 Then p_FrazioneSolare_W(nMese) = 0

            'solo primo passaggio
            If p_AvviatoDaEsterno Then
                ' The fraction is capped at 1 only when started from outside; otherwise it can
                ' exceed 1.
                If p_FrazioneSolare_W(nMese) > 1 Then p_FrazioneSolare_W(nMese) = 1 'Formula C.1-a
            End If
        End If

        'Formula D.5
        If p_SiRISC Then
            p_FrazioneSolare_H(nMese) = bPiuEsterno * p_YH(nMese) + mPiuEsterno * p_XH(nMese) + fPiuEsterno * p_YH(nMese) ^ 2 + tPiuEsterno * p_XH(nMese) ^ 2 + zPiuEsterno * p_YH(nMese) ^ 3 + ePiuEsterno * p_XH(nMese) ^ 3
            If p_FrazioneSolare_H(nMese) < 0 Then p_FrazioneSolare_H(nMese) = 0

            'solo primo passaggio
            If p_AvviatoDaEsterno Then
                If p_FrazioneSolare_H(nMese) > 1 Then p_FrazioneSolare_H(nMese) = 1 'Formula C.1-b
            End If
        End If

        'Formula D.3
        If p_SiACS Then
            p_Q_sol_out_W(nMese) = p_FrazioneSolare_W(nMese) * p_Q_gn_w_out(nMese)
        End If

        'Formula D.4
        If p_SiRISC Then
            p_Q_sol_out_H(nMese) = p_FrazioneSolare_H(nMese) * p_QH_gn_out(nMese)
        End If

        ' This method never writes the arrays of a service that is switched off, so they keep
        ' whatever values they already held.
        p_Q_sol_out_WpiuH(nMese) = p_Q_sol_out_W(nMese) + p_Q_sol_out_H(nMese)
    End Sub
#Region "Calcolo ACS"
    Private Sub Calcola_Qhw_ACS_2014(ByVal diffTeta As Double)
        On Error Resume Next

        'nb: la norma non prevede un fabbisogno da attribuire a edifici non residenziali
        'if E.1.1 Edifici Residenziali
        If clDati.CLASSIFICAZIONE_E_Residenziale(p_Classificazione, clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali, Legge90, False) Then

            ' The residential daily volume is a · S + b, chosen by apartment area band: 40 m² in
            ' the 35-50 band gives 2.667 × 40 - 43.33 = 63.35 l/day.
            If p_boolApp35_2014 Then
                p_a = 0
                p_b = 50
            ElseIf p_boolApp35_50_2014 Then
                p_a = 2.667
                p_b = -43.33
            ElseIf p_boolApp50_200_2014 Then
                p_a = 1.067
                p_b = 36.67
            Else 'boolApp200_2014
                p_a = 0
                p_b = 250
            End If
            p_Vw = p_a * p_STotApp_2014 + p_b 'l/giorno
        Else
            'la norma non prevede un fabbisogno da attribuire a edifici non residenziali
            'sul sito è stata pubblicata una tabella che la norma rimanda a appedice 10349 modifica A1
            'si fa riferimento a 10349-2016 appendice A1 modifica A1:2008
            Dim aux() As String = Split(p_MEMO_TipoAttivitaACS_2014, ";")

            ' The memo holds alternating type;quantity items. The loop steps by two, because of
            ' the extra i += 1 plus Next, so "3;10;" reads one pair and ignores the trailing empty
            ' item. p_Vw is accumulated and relies on Calcola_ACS resetting it.
            For i As Integer = 1 To aux.Length - 1
                'taglio al tipo
                Dim tipoAtt As mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013 = CInt(aux(i - 1))
                'qtà
                Dim q As Double = Val(aux(i))
                'taglio alla qtà     
                Dim v As Double = mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaEnum_aA(tipoAtt)
                p_Vw += q * v
                i += 1
            Next
        End If
    End Sub
    Public Function tetaO_ValutatoAutomaticamente(ByVal p_ACS_UNI_TS_11300_2008 As Boolean) As Double
        On Error Resume Next

        ' The 2008 method fixes tetaO at 15 °C; otherwise the annual mean from the climate data is
        ' used.
        If p_ACS_UNI_TS_11300_2008 = True Then
            ' la norma 11300-2008 prevede che per zone climatiche 
            ' considerate thetao pari a 15 gradi C
            'per edifici non residenziali mentre
            'per edifici residenziali sul tableau DM 26/06/2015
            'sono presenti dati per capoluogo e provincia dichiarati 
            'in ggHDD.  Forse dati aggiornati del decreto DM 06/04/1996
            'che poi sono quelli riportati in ggHDD anche in tab1.4-1b
            Return 15.0
        Else
            Return p_Temperatura_MediaAnnuale
        End If
    End Function
    Private Sub Calcola_Qhw_ACS_2008(ByVal diffTeta As Double)

        On Error Resume Next

        '1. Calcolo del volume di fabbisogno della acqua calda  ():
        'con Modello 1 -->calcolo del volume di fabbisogno di acqua calda a 40° nominali nelle 24 ore (Vw):
        '---------> Vm = alfa * tipo
        'dove		- per Vm parametro valutato nella unità di misura in acqua a 40 °C
        '           - alfa coefficiente valutato a seconda del tipo di attività
        '           - tipo indica la quantita'

        'controllo se residenziale

        'nb: la norma non prevede un fabbisogno da attribuire a edifici non residenziali
        'sul sito è stata pubblicata una tabella che la norma rimanda a appedice 10349 modifica A1

        If Not clDati.CLASSIFICAZIONE_E_Residenziale(p_Classificazione, clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali, Legge90, False) Then
            Select Case p_TipoAttivita_2008
                Case E_TIPO_ATTIVITA_ACS_2008.Mense_self, E_TIPO_ATTIVITA_ACS_2008.Ristoranti
                    ' Canteens and restaurants count covers times meals. Nurseries and shops get
                    ' no users and a = 0, so their volume is 0.
                    p_Nu = CInt(p_NLetti_2008) * p_NPasti_2008
                Case E_TIPO_ATTIVITA_ACS_2008.Asilo_Nido, E_TIPO_ATTIVITA_ACS_2008.Attivita_commerciali
                    p_Nu = 0
                Case Else
                    p_Nu = CInt(p_NLetti_2008)
            End Select

            Select Case p_TipoAttivita_2008
                Case E_TIPO_ATTIVITA_ACS_2008.Alberghi_senza_ristorante, E_TIPO_ATTIVITA_ACS_2008.Alberghi_con_ristorante,
                    E_TIPO_ATTIVITA_ACS_2008.Ospedali_ciclo_diurno, E_TIPO_ATTIVITA_ACS_2008.Ospedali_ciclo_continuo, E_TIPO_ATTIVITA_ACS_2008.Sauna_centro_vacanza
                    um_a = "letto"
                    um_Nu = "letti"
                Case E_TIPO_ATTIVITA_ACS_2008.Asilo_Nido, E_TIPO_ATTIVITA_ACS_2008.Asilo_M
                    um_a = "bambino"
                    um_Nu = "bambini"
                Case E_TIPO_ATTIVITA_ACS_2008.Collegi_e_luoghi_di_lavoro
                    um_a = "doccia"
                    um_Nu = "docce"
                Case E_TIPO_ATTIVITA_ACS_2008.Attivita_sportive_e_ricreative
                    um_a = "m²"
                    um_Nu = "m²"
                Case E_TIPO_ATTIVITA_ACS_2008.Attivita_commerciali
                    um_a = "-"
                    um_Nu = "-"
                Case E_TIPO_ATTIVITA_ACS_2008.Mense_self, E_TIPO_ATTIVITA_ACS_2008.Ristoranti
                    um_a = "coperto"
                    um_Nu = "coperti"
            End Select

            'Seleziono "a":Parametro rappresentativo del volume di fabbisogno
            Select Case p_TipoAttivita_2008
                Case E_TIPO_ATTIVITA_ACS_2008.Alberghi_senza_ristorante
                    Select Case p_Stelle_2008

                        Case E_TIPO_STELLE.TRE_A_QUATTRO_STELLE
                            p_a = 40
                        Case E_TIPO_STELLE.CINQUEA_QUATTRO_STELLE
                            p_a = 50
                        Case E_TIPO_STELLE.CINQUE_LUXURY_STELLE
                            p_a = 60
                        Case E_TIPO_STELLE.RESIDENZE_DI_ALTISSIMO_LIVELLO
                            p_a = 70
                    End Select
                Case E_TIPO_ATTIVITA_ACS_2008.Alberghi_con_ristorante
                    Select Case p_Stelle_2008
                        Case E_TIPO_STELLE.TRE_A_QUATTRO_STELLE
                            p_a = 50
                        Case E_TIPO_STELLE.CINQUEA_QUATTRO_STELLE
                            p_a = 60
                        Case E_TIPO_STELLE.CINQUE_LUXURY_STELLE
                            p_a = 70
                        Case E_TIPO_STELLE.RESIDENZE_DI_ALTISSIMO_LIVELLO
                            p_a = 80
                    End Select
                Case E_TIPO_ATTIVITA_ACS_2008.Ospedali_ciclo_diurno
                    p_a = 28
                Case E_TIPO_ATTIVITA_ACS_2008.Ospedali_ciclo_continuo
                    p_a = 10
                Case E_TIPO_ATTIVITA_ACS_2008.Sauna_centro_vacanza
                    p_a = 90
                Case E_TIPO_ATTIVITA_ACS_2008.Asilo_Nido, E_TIPO_ATTIVITA_ACS_2008.Attivita_commerciali
                    p_a = 0
                Case E_TIPO_ATTIVITA_ACS_2008.Asilo_M
                    p_a = 15
                Case E_TIPO_ATTIVITA_ACS_2008.Collegi_e_luoghi_di_lavoro
                    p_a = 100
                Case E_TIPO_ATTIVITA_ACS_2008.Attivita_sportive_e_ricreative
                    p_a = 0.2
                Case E_TIPO_ATTIVITA_ACS_2008.Mense_self
                    p_a = 10
                Case E_TIPO_ATTIVITA_ACS_2008.Ristoranti
                    p_a = 4
            End Select
            ' Vw is in litres per day at 40 °C: 50 beds at 40 l each give 2000 l/day.
            p_Vw = p_a * p_Nu
        Else
            '2012
            um_a = "m²"
            um_Nu = "m²"

            '2. Calcolo del volume di fabbisogno della acqua calda a 40 °C (V_w) con Modello 2
            'da Formula C.2 a C.5
            '------------
            'metodo semplificato: se Vw in base a superficie S fino a Smin
            '---------> Vm = 1.8 * Stot     If (STot<Smin)     
            If p_STotAppMin50_2008 > 0 Then
                p_a = 1.8
                p_Nu += p_STotAppMin50_2008
                p_Vw += p_a * p_STotAppMin50_2008
            End If

            'metodo analitico: se Vw in base a superficie S maggiore di 50 mq
            '---------> Vm = 4,514 * STot ^ (-0,2356)*STot        If (Smin<=STot<Smax)

            '-------------------------------------nuova serie di superfici personale VAMPA ----------------------------------------
            Dim serieNApp() As String = Split(p_serie_NAppACS_2008, ";")
            Dim serieSupApp() As String = Split(p_serie_SupAppACS_2008, ";")

            ' The apartment count and area series are matched by position. Only items followed by
            ' ";" are read, so the last split item never is. Each entry adds a · S · n with a =
            ' 4.514 · S^-0.2356: one 100 m² apartment gives a ≈ 1.53 and about 153 l/day. Nu
            ' collects the total area.
            For i As Integer = 1 To serieNApp.Length - 1
                If serieNApp(i - 1) <> "" And serieSupApp(i - 1) <> "" Then
                    p_a = 4.514 * CDbl(serieSupApp(i - 1)) ^ -0.2356
                    p_Nu += CDbl(serieSupApp(i - 1)) * CDbl(serieNApp(i - 1))
                    p_Vw += p_a * (CDbl(serieSupApp(i - 1)) * CDbl(serieNApp(i - 1)))
                End If
            Next

            'metodo semplificato: se Vw in base a superficie S maggiore max
            '---------> Vm = 1.3 * Stot     If (STot >= Smax)
            If p_STotAppMagg200_2008 > 0 Then
                p_a = 1.3
                p_Nu += p_STotAppMagg200_2008
                p_Vw += p_a * p_STotAppMagg200_2008
            End If
        End If

    End Sub
#End Region
    Public Sub Calcola_ACS()

        On Error Resume Next
        ' The branch methods partly add to p_Nu and p_Vw instead of assigning them, so both are
        ' reset here first.
        p_a = 0
        p_Nu = 0
        p_Vw = 0
        Array.Clear(p_QhW, 0, 12)
        Array.Clear(p_Ql_w_er, 0, 12)
        Array.Clear(p_Q_w_er_in, 0, 12)
        Array.Clear(p_Ql_w_d, 0, 12)
        Array.Clear(p_Q_gn_w_out, 0, 12)

        Dim diffTeta As Double = p_tetaEr - p_tetaO

        If ACS_UNI_TS_11300_2008 Then
            Calcola_Qhw_ACS_2008(diffTeta)
        Else
            Calcola_Qhw_ACS_2014(diffTeta)
        End If

        Dim mese As Int16
        '3. Calcolo del fabbisogno giornaliero teorico di energia termica ‘utile’ Q_h,w  (Formula C.6)
        '   --------->	Q_h,w = 1.162 * Vw * diffTeta / 1000 [kWh/giorno]
        '5. Calcolo delle perdite ‘recuperabili’ del sistema di erogazione Ql_w,er (Formula C.18)
        '   --------->	Ql_w,er = Q_h,w * perdite del sistema di erogazione / rendimento del sistema di erogazione
        '6.	Calcolo della energia termica in ingresso al sistema di erogazione Q_w,er,in (Formula C.17)
        '   --------->	Q_w,er,in = Q_h,w + Ql_w,er
        '7.	Effetto perdite del sistema di distribuzione (Formula C.19) 
        '   --------->	Ql_w,d = (Ql_w,er + Q_h,w) * perdite del sistema di distribuzione / rendimento del sistema di distribuzione
        '8.	Calcolo del fabbisogno giornaliero lordo di energia termica Q_g,n,w,out al netto effetto solare (Formula D.1)
        '   --------->	Q_g,n,w,out = Q_w,er,in + Ql_w,d

        For mese = 0 To 11
            ' 1.162 × Vw × ΔT × days / 1000 gives kWh per month: 150 l/day, ΔT 25 K and 31 days
            ' give about 135.1 kWh.
            p_QhW(mese) = 1.162 * p_Vw * diffTeta * DateTime.DaysInMonth(2010, mese + 1) / 1000

            ' Each stage adds its losses as (1 - η)/η of the energy it delivers, so the
            ' efficiencies must be non-zero. η 0.95 adds about 5.3 %.
            p_Ql_w_er(mese) = p_QhW(mese) * ((1 - p_EtaW_er) / p_EtaW_er)

            p_Q_w_er_in(mese) = p_QhW(mese) + p_Ql_w_er(mese)

            p_Ql_w_d(mese) = (p_Ql_w_er(mese) + p_QhW(mese)) * ((1 - p_EtaW_d) / p_EtaW_d)

            p_Q_gn_w_out(mese) = p_Q_w_er_in(mese) + p_Ql_w_d(mese)
        Next

        '9.	Fabbisogno giornaliero specifico effettivo (Formula C.7)
        '   --------->	a*N = Vw * densita(@40°) / Nu
        'if E.1.1 Edifici Residenziali
        If ACS_UNI_TS_11300_2008 Then

            If clDati.CLASSIFICAZIONE_E_Residenziale(p_Classificazione, clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali, Legge90, False) Then
                p_a = p_Vw / p_Nu
            End If

        End If
    End Sub
    Public Sub RecuperiPerdite()
        On Error Resume Next
        ' These read the totals filled by PerditeTotaliAccumulo, which must run first.
        Array.Clear(p_Q_sol_st_W_lrh_TOT, 0, 12)
        Array.Clear(p_Q_sol_st_H_lrh_TOT, 0, 12)
        Array.Clear(p_Q_sol_st_HW_lrh_TOT, 0, 12)

        Array.Clear(p_Ql_d_bu_lrh, 0, 12)
        Array.Clear(p_Q_sol_aux_lrh, 0, 12)

        'RECUPERI PERDITE
        Dim mese As Int16
        For mese = 0 To 11
            ' Recoveries apply only to heating months; other months stay 0 from the clears above.
            ' Storage losses count only when the tank is in a conditioned room: hot-water losses
            ' in full, heating and combined losses at 80 %.
            If p_ggMeseRiscaldamento(mese) > 0 Then
                If p_SiACCUMULO Then
                    If p_Acc_cmbUbicazioneAccumulo = cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato Then

                        If p_SiACS Then p_Q_sol_st_W_lrh_TOT(mese) = p_Q_sol_st_W_TOT(mese)
                        If p_SiRISC Then p_Q_sol_st_H_lrh_TOT(mese) = 0.8 * p_Q_sol_st_H_TOT(mese)

                        p_Q_sol_st_HW_lrh_TOT(mese) = 0.8 * p_Q_sol_st_HW_TOT(mese)

                        ' Configuration 1, storage in layers, also recovers 80 % of the backup
                        ' distribution losses.
                        If p_Acc_cmbConfigurazioneImpianto = 1 Then     'caso accumulo in layer
                            p_Ql_d_bu_lrh(mese) = 0.8 * p_Ql_d_bu(mese)
                        End If

                    End If
                End If
                If p_Aus_InAmbienteRiscaldato Then   'ausiliari solari elettrici interni
                    p_Q_sol_aux_lrh(mese) = 0.8 * p_Q_sol_aux_WH(mese)
                End If
            End If
        Next
    End Sub

    Public Sub PerditeTotaliAccumulo()
        '10. Calcolo delle perdite totali dell'accumulo (Formula D.29)
        '    --------->	Q_sol_st = bollKs * (thetas-tetaa)
        'al termine della funzione occorre ricalcolare le perdite distribuite sull'anno 
        'applicando coeffPercentualiPW e coeffPercentualiPH

        'al termine della funzione occorre ricalcolare le perdite distribuite sull'anno 
        'applicando coeffPercentualiPW e coeffPercentualiPH!!!

        On Error Resume Next

        Array.Clear(p_Q_sol_st_W_TOT, 0, 12)
        Array.Clear(p_Q_sol_st_H_TOT, 0, 12)

        If p_SiACCUMULO Then
            'per gestire il solo caso estrata bisogna verificare il checkbox di calcolo ed impostare
            'la condizione che p_AvviatoDaEsterno Or p_UNI_TS_11300_2012 Then
            Dim p_calcolaTetaAmensile As Boolean

            ' When started from outside, the monthly room temperature is recomputed only under
            ' UNI/TS 11300 of 2012; otherwise p_TetaAmensile keeps the values it already holds.
            If p_AvviatoDaEsterno Then
                p_calcolaTetaAmensile = p_UNI_TS_11300_2012
            Else
                p_calcolaTetaAmensile = True
            End If

            Dim mese As Int16
            For mese = 0 To 11
                If p_calcolaTetaAmensile Then
                    Select Case p_Acc_cmbUbicazioneAccumulo
                        Case cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato
                            p_TetaAmensile(mese) = p_Acc_Tetaa
                        Case cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato
                            ' An unconditioned space sits halfway between outdoors and 20 °C, so 4
                            ' °C outside gives 12 °C. A plant room is taken as 5 °C above
                            ' outdoors.
                            p_TetaAmensile(mese) = p_Testerna(mese) + (20 - p_Testerna(mese)) / 2
                        Case cl_Accumulo.E_UBICAZIONE.Esterno
                            p_TetaAmensile(mese) = p_Testerna(mese)
                        Case cl_Accumulo.E_UBICAZIONE.Centrale_Termica
                            p_TetaAmensile(mese) = p_Testerna(mese) + 5
                    End Select
                End If

                ' Kboll in W/K times a temperature difference gives W: 2 W/K with 60 °C storage
                ' and a 20 °C room give 80 W.
                Dim Q_sol_st As Double = p_Acc_Kboll * (p_Acc_Tetas - p_TetaAmensile(mese))

                Dim PercentualeRisc As Double
                Dim PercentualeACS As Double
                ' The losses are split by each service's share of demand; with both demands zero
                ' the NaN shares become 0.
                PercentualeRisc = p_QH_gn_out(mese) / (p_QH_gn_out(mese) + p_Q_gn_w_out(mese))
                PercentualeACS = p_Q_gn_w_out(mese) / (p_Q_gn_w_out(mese) + p_QH_gn_out(mese))
                If Double.IsNaN(PercentualeRisc) Then PercentualeRisc = 0
                If Double.IsNaN(PercentualeACS) Then PercentualeACS = 0

                ' W over the month's seconds, divided by 10^6, gives MJ: 80 W over 31 days is
                ' about 214.3 MJ. Hot water counts every day of the month, heating only the
                ' heating days.
                If p_SiACS Then p_Q_sol_st_W_TOT(mese) = PercentualeACS * Q_sol_st * DateTime.DaysInMonth(2010, mese + 1) * 86400 / 1000000

                If p_SiRISC Then
                    If p_ggMeseRiscaldamento(mese) > 0 Then p_Q_sol_st_H_TOT(mese) = PercentualeRisc * Q_sol_st * p_ggMeseRiscaldamento(mese) * 86400 / 1000000
                End If

            Next
        End If
    End Sub

End Class
End Namespace
