' Runs a monthly Glaser vapour-diffusion check on one opaque structure and writes the derived
' results back onto it. Calcola copies twelve months of conditions from LeCC and the layer list of
' LaStruttura into a conditions object and a layer sandwich. It runs TestCondensazione on them and
' keeps the temperature, vapour-pressure and saturation-pressure tables that the check yields.
' From those tables and the frsi values it sets the structure's surface-condensation flag, two
' minimum pressure margins and a pipe-separated summary of the coldest and warmest month. The
' three accessors return 0 while their table is still Nothing, as before any Calcola.
Imports TERMOLOG.Archivi.Elementi

Namespace Glaser
Public Class VerificaGlaser

    ''' <summary>
    ''' Calcola reconfigures and reruns this same instance, so it holds the result of the last run.
    ''' </summary>
    Public TestCondensazione As New CondensazioneInterstiziale
    Private pTestCondizioni As New CondizioniTermoIgrometri
    Private pTestSandwich As New SandwichMateriali
    ''' <summary>
    ''' Held as Object and indexed late-bound as (month index, layer node); these stay Nothing until
    ''' Calcola assigns them.
    ''' </summary>
    Private pTemperatura, pPressioneVap, pPressioneSat As Object
    Private pStruttura As Opaca
    Private pCc As New CondizioniAlContorno
    Private pfrsiMax As Single
    Private pfrsiMin As Single
    Private pMeseCritico As String

    Property LaStruttura As TERMOLOG.Archivi.Elementi.Opaca
        Get
            Return pStruttura
        End Get
        Set(value As TERMOLOG.Archivi.Elementi.Opaca)
            pStruttura = value
        End Set
    End Property

    Property LeCC As CondizioniAlContorno
        Get
            Return pCc
        End Get
        Set(value As CondizioniAlContorno)
            pCc = value
        End Set
    End Property

    Property frsiMax As Single
        Get
            Return pfrsiMax
        End Get
        Set(value As Single)
            pfrsiMax = value
        End Set
    End Property

    Property frsiMin As Single
        Get
            Return pfrsiMin
        End Get
        Set(value As Single)
            pfrsiMin = value
        End Set
    End Property

    Property MesePiùCritico As String
        Get
            Return pMeseCritico
        End Get
        Set(value As String)
            pMeseCritico = value
        End Set
    End Property


    Sub Calcola()
        ' Any failing statement is skipped, so bad input leaves the results partly computed
        ' instead of raising an error.
        On Error Resume Next
        ' frsiMax is compared with frsiMin further down, so it must hold its value by then.
        pCc.CalcolaMeseCritico(frsiMax, MesePiùCritico)
        frsiMin = pStruttura.FrsiMin
        ' --------------------------------------------------------------------------------------------
        ' calcolo Glaser locale
        ' --------------------------------------------------------------------------------------------
        Dim aMesi() As Integer = New Integer(12) {}
        ' Each slot indexed by an E_MESI value gets that same value, so aMesi(i) = i for every i
        ' that is an enum month; the loop uses it as the month code for position i_mese of
        ' DatiMesiVerifica.
        aMesi(E_MESI.OTTOBRE) = E_MESI.OTTOBRE
        aMesi(E_MESI.NOVEMBRE) = E_MESI.NOVEMBRE
        aMesi(E_MESI.DICEMBRE) = E_MESI.DICEMBRE
        aMesi(E_MESI.GENNAIO) = E_MESI.GENNAIO
        aMesi(E_MESI.FEBBRAIO) = E_MESI.FEBBRAIO
        aMesi(E_MESI.MARZO) = E_MESI.MARZO
        aMesi(E_MESI.APRILE) = E_MESI.APRILE
        aMesi(E_MESI.MAGGIO) = E_MESI.MAGGIO
        aMesi(E_MESI.GIUGNO) = E_MESI.GIUGNO
        aMesi(E_MESI.LUGLIO) = E_MESI.LUGLIO
        aMesi(E_MESI.AGOSTO) = E_MESI.AGOSTO
        aMesi(E_MESI.SETTEMBRE) = E_MESI.SETTEMBRE
        For i_mese As Integer = 0 To 11
            With pCc.DatiMesiVerifica.Item(i_mese)
                pTestCondizioni.InserisciMese(aMesi(i_mese), .Ti, .Te, .Fii, .Fie)
            End With
        Next

        pTestSandwich.NumeroStrati = pStruttura.Materiali.Count
        For i_mat As Integer = 1 To pStruttura.Materiali.Count
            With pStruttura.Materiali.Item(i_mat - 1)
                Dim la_r, la_Si, la_Di As Single
                ' When Tipo is not 0, the resistance is the thickness in millimetres over Lambda,
                ' e.g. 200 mm with Lambda 0.5 gives 0.4. Tipo 0 rows use 1/Lambda instead, e.g.
                ' 7.7 gives about 0.13, except in the case below.
                If .Tipo <> 0 Then
                    la_r = .Spessore / 1000 / .Lambda
                Else
                    ' The match is case-insensitive through ToLower: a Tipo 0 row whose name
                    ' contains 'interna', in a PARETE, PAVIMENTO, SOFFITTO or COPERTURA structure,
                    ' gets a fixed 0.25.
                    If .Nome.ToLower.Contains("interna") Then
                        If (pStruttura.TipoOpaca = Opaca.E_TIPO.PARETE OrElse pStruttura.TipoOpaca = Opaca.E_TIPO.PAVIMENTO OrElse pStruttura.TipoOpaca = Opaca.E_TIPO.SOFFITTO) OrElse pStruttura.TipoOpaca = Opaca.E_TIPO.COPERTURA Then
                            la_r = 0.25
                        Else
                            la_r = 1 / .Lambda
                        End If
                    Else
                        la_r = 1 / .Lambda
                    End If
                End If
                ' Any nonzero DeltaA counts as true. 200 mm with DeltaA 20 gives la_Si = 0.2 / 20
                ' = 0.01 and a last argument of 20E-12, while DeltaA 0 sends 0 instead of dividing
                ' by zero.
                If .DeltaA Then
                    la_Si = .Spessore / 1000 / .DeltaA
                Else
                    la_Si = 0
                End If
                la_Di = .DeltaA
                pTestSandwich.InserisciMateriale(i_mat - 1, .Spessore / 1000, la_r, la_Si, la_Di * 1.0E-12)
            End With
        Next

        ' ClassiConcentrazione is true only for TipoCalcolo 0. With no layers Verifica is skipped,
        ' and the tables read next are whatever TestCondensazione already holds.
        With TestCondensazione
            .ClassiConcentrazione = (pCc.TipoCalcolo = 0)
            .ClasseEdificio = pCc.ClasseEdificio
            .CondizioniAmbientali = pTestCondizioni
            .Sandwich = pTestSandwich
            If (pTestSandwich.NumeroStrati > 0) Then
                .Verifica()
            End If
        End With
        pTemperatura = TestCondensazione.ProfiloTemperatura
        pPressioneVap = TestCondensazione.PressioneVapore
        pPressioneSat = TestCondensazione.PressioneSaturazione

        ' --------------------------------------------------------------------------------------------
        ' CALCOLO DEL PIANO ONERI (ALLEGATO A) 
        ' Secondo la DGR 46-11968 del 04/08/2009
        ' --------------------------------------------------------------------------------------------

        ' 1) Inserisci la richiesta della condensa negli stati freddi superficiali interni
        pStruttura.AllegatoA_CondensaSup = False

        ' The flag is set only when both frsi values are nonzero and frsiMin is below frsiMax,
        ' e.g. 0.62 against 0.71; a 0 on either side leaves it False.
        If frsiMin < frsiMax And Not frsiMax = 0 And Not frsiMin = 0 Then
            pStruttura.AllegatoA_CondensaSup = True
        End If

        ' F) Calcola se c'è condensazione all'interno di ciascuno strato (per start e calcolo run-off)
        pStruttura.AllegatoA_Dp1 = 0
        pStruttura.AllegatoA_Dp3 = 0

        Dim Dpm, Dpe As Double
        Dpm = 0
        Dpe = 0
        'Semplice ricerca del minimo deltaP interstiziale, se maggiore di zero.
        For Mese As Integer = 1 To 12                  ' Per tutti i mesi
            For Strato As Int16 = 1 To pStruttura.Materiali.Count     ' Per tutti gli strati
                Dpm = (pPressioneSat(Mese - 1, Strato) - pPressioneVap(Mese - 1, Strato))
                ' And binds tighter than Or, so the first month's node 1 seeds AllegatoA_Dp1
                ' whatever its sign. Later cells replace it only when positive and smaller, and
                ' node 0 is never scanned. E.g. a seed of 400 is replaced by 250, but not by -30.
                If Dpm > 0 And Dpm < pStruttura.AllegatoA_Dp1 Or Mese = 1 And Strato = 1 Then
                    pStruttura.AllegatoA_Dp1 = Dpm
                End If
            Next
            ' AllegatoA_Dp3 looks only at node 1 and stays 0 when surface condensation is flagged.
            ' A month passes when its margin is positive and below the current value, or when that
            ' value is still 0. It is then stored if positive and smaller, or always in month 1;
            ' e.g. margins 300, 150, -20 leave 150.
            If ((pPressioneSat(Mese - 1, 1) - pPressioneVap(Mese - 1, 1) > 0 And pPressioneSat(Mese - 1, 1) - pPressioneVap(Mese - 1, 1) < pStruttura.AllegatoA_Dp3) Or pStruttura.AllegatoA_Dp3 = 0) And Not pStruttura.AllegatoA_CondensaSup Then
                Dpe = (pPressioneSat(Mese - 1, 1) - pPressioneVap(Mese - 1, 1))
                If Dpe > 0 And Dpe < pStruttura.AllegatoA_Dp3 Or Mese = 1 Then
                    pStruttura.AllegatoA_Dp3 = Dpe
                End If
            End If
        Next

        ' --------------------------------------------------------------------------------------------
        ' CALCOLO DELL'OUTPUT RICHIESTO DAGLI ALTRI ENTI (SOFTWARE RIEPILOGO)
        '[Tilogmin,Tologmin,phiilogmin,phioalogmin|Tilogmax,Tolomax,phiilogmax,phioalogmax]
        Dim i_MeseMinimo, i_MeseMassimo As Integer
        Dim TeMeseMin, TeMeseMax As Single
        ' Strict comparisons keep the earlier month on ties, and if no Te exceeds 0 the warmest
        ' index stays at its default 0.
        TeMeseMin = 100 : TeMeseMax = 0
        For mese As Int16 = 0 To 11
            If TeMeseMin > pCc.DatiMesiVerifica.Item(mese).Te Then
                TeMeseMin = pCc.DatiMesiVerifica.Item(mese).Te
                i_MeseMinimo = mese
            End If
            If TeMeseMax < pCc.DatiMesiVerifica.Item(mese).Te Then
                TeMeseMax = pCc.DatiMesiVerifica.Item(mese).Te
                i_MeseMassimo = mese
            End If
        Next
        Dim TiMeseMin, PressioneSatTiMeseMin, TeMeseMin_o, PressioneSatTeMeseMin As Single
        Dim TiMeseMax, PressioneSatTiMeseMax, TeMeseMax_o, PressioneSatTeMeseMax As Single
        With pCc.DatiMesiVerifica.Item(i_MeseMinimo)
            TiMeseMin = .Ti
            ' Saturation pressure times the humidity percent: Ti 20 gives about 2337 Pa, and Fii
            ' 50 makes it about 1168.6.
            PressioneSatTiMeseMin = CalcolaPressioneSaturazioneDaTemperatura(pCc.DatiMesiVerifica.Item(i_MeseMinimo).Ti) * pCc.DatiMesiVerifica.Item(i_MeseMinimo).Fii / 100
            TeMeseMin_o = TeMeseMin
            PressioneSatTeMeseMin = CalcolaPressioneSaturazioneDaTemperatura(TeMeseMin) * pCc.DatiMesiVerifica.Item(i_MeseMinimo).Fie / 100
        End With
        With pCc.DatiMesiVerifica.Item(i_MeseMassimo)
            TiMeseMax = .Ti
            PressioneSatTiMeseMax = CalcolaPressioneSaturazioneDaTemperatura(pCc.DatiMesiVerifica.Item(i_MeseMassimo).Ti) * pCc.DatiMesiVerifica.Item(i_MeseMassimo).Fii / 100
            TeMeseMax_o = TeMeseMax
            PressioneSatTeMeseMax = CalcolaPressioneSaturazioneDaTemperatura(TeMeseMax) * pCc.DatiMesiVerifica.Item(i_MeseMassimo).Fie / 100
        End With
        ' The order is Ti, Te, inner pressure and outer pressure for the coldest month, then the
        ' same four for the warmest; Format follows the current culture, so the decimal separator
        ' may be a comma.
        Dim Stringa As String = Format(TiMeseMin, "0.0") & "|" & Format(TeMeseMin_o, "0.0") & "|" & Format(PressioneSatTiMeseMin, "0.0") & "|" & Format(PressioneSatTeMeseMin, "0.0") & "|"
        Stringa = Stringa & Format(TiMeseMax, "0.0") & "|" & Format(TeMeseMax_o, "0.0") & "|" & Format(PressioneSatTiMeseMax, "0.0") & "|" & Format(PressioneSatTeMeseMax, "0.0")
        pStruttura.CCGlaserOLD = Stringa

    End Sub

    ''' <summary>
    ''' Magnus-type fit in pascals whose coefficients switch at 0 °C, where both branches give
    ''' 610.5; e.g. 20 gives about 2337 and -10 about 259.
    ''' </summary>
    Private Shared Function CalcolaPressioneSaturazioneDaTemperatura(ByVal Temperatura As Double) As Double
        On Error Resume Next
        'NOTA: Fornisce dei valori coerenti solamente all'interno del campo 0 .. +30°C, al di fuori la formula non è affidabile.
        If Temperatura >= 0 Then
            'Formula valida a livello del mare per le temperature da 0 : +111,6           
            CalcolaPressioneSaturazioneDaTemperatura = 610.5 * Math.Exp(17.269 * Temperatura / (237.3 + Temperatura))
        Else
            'Formula valida a livello del mare per le temperature da -50 : 0 °C 
            CalcolaPressioneSaturazioneDaTemperatura = 610.5 * Math.Exp(21.875 * Temperatura / (265.5 + Temperatura))
        End If
    End Function

    ''' <summary>
    ''' Untyped, so it returns Object: 0 while the table is Nothing, otherwise the cell at (mese,
    ''' strato) as passed, with months held at 0..11 as Calcola reads them. An out-of-range index
    ''' raises an error that On Error Resume Next skips, leaving Nothing as the result.
    ''' </summary>
    Public Function TemperaturaStrato(mese As Int32, strato As Int32)
        On Error Resume Next
        If pTemperatura Is Nothing Then Return 0
        Dim i_mese As Int32
        Select Case mese
            Case 1
                i_mese = E_MESI.OTTOBRE
            Case 2
                i_mese = E_MESI.NOVEMBRE
            Case 3
                i_mese = E_MESI.DICEMBRE
            Case 4
                i_mese = E_MESI.GENNAIO
            Case 5
                i_mese = E_MESI.FEBBRAIO
            Case 6
                i_mese = E_MESI.MARZO
            Case 7
                i_mese = E_MESI.APRILE
            Case 8
                i_mese = E_MESI.MAGGIO
            Case 9
                i_mese = E_MESI.GIUGNO
            Case 10
                i_mese = E_MESI.LUGLIO
            Case 11
                i_mese = E_MESI.AGOSTO
            Case 12
                i_mese = E_MESI.SETTEMBRE
        End Select
        ' Restituiamo il valore. L'indice dello strato parte da 0.
        Return pTemperatura(mese, strato)
    End Function

    ''' <summary>
    ''' Same lookup on the vapour-pressure table, except that mese = -1 returns Nothing before the
    ''' table is tested.
    ''' </summary>
    Public Function PressioneVaporeStrato(mese As Int32, strato As Int32)
        On Error Resume Next
        If mese = -1 Then Return Nothing
        If pPressioneVap Is Nothing Then Return 0
        Dim i_mese As Int32
        Select Case mese
            Case 1
                i_mese = E_MESI.OTTOBRE
            Case 2
                i_mese = E_MESI.NOVEMBRE
            Case 3
                i_mese = E_MESI.DICEMBRE
            Case 4
                i_mese = E_MESI.GENNAIO
            Case 5
                i_mese = E_MESI.FEBBRAIO
            Case 6
                i_mese = E_MESI.MARZO
            Case 7
                i_mese = E_MESI.APRILE
            Case 8
                i_mese = E_MESI.MAGGIO
            Case 9
                i_mese = E_MESI.GIUGNO
            Case 10
                i_mese = E_MESI.LUGLIO
            Case 11
                i_mese = E_MESI.AGOSTO
            Case 12
                i_mese = E_MESI.SETTEMBRE
        End Select
        ' Restituiamo il valore. L'indice dello strato parte da 0.
        Return pPressioneVap(mese, strato)
    End Function

    ''' <summary>
    ''' Same lookup on the saturation-pressure table, with the same -1 case.
    ''' </summary>
    Public Function PressioneSaturazioneStrato(mese As Int32, strato As Int32)
        On Error Resume Next
        If mese = -1 Then Return Nothing
        If pPressioneSat Is Nothing Then Return 0
        Dim i_mese As Int32
        Select Case mese
            Case 1
                i_mese = E_MESI.OTTOBRE
            Case 2
                i_mese = E_MESI.NOVEMBRE
            Case 3
                i_mese = E_MESI.DICEMBRE
            Case 4
                i_mese = E_MESI.GENNAIO
            Case 5
                i_mese = E_MESI.FEBBRAIO
            Case 6
                i_mese = E_MESI.MARZO
            Case 7
                i_mese = E_MESI.APRILE
            Case 8
                i_mese = E_MESI.MAGGIO
            Case 9
                i_mese = E_MESI.GIUGNO
            Case 10
                i_mese = E_MESI.LUGLIO
            Case 11
                i_mese = E_MESI.AGOSTO
            Case 12
                i_mese = E_MESI.SETTEMBRE
        End Select
        ' Restituiamo il valore. L'indice dello strato parte da 0.
        Return pPressioneSat(mese, strato)
    End Function
End Class
End Namespace
