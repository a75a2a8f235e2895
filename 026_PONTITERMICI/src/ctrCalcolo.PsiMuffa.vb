' Computes, for the thermal bridge held in ilPonte, the linear transmittances from the
' finite-element heat flows and then the monthly surface mould check. Calcolo_CalcolaPSI sums
' length times U over the measurement segments and derives the two-dimensional coupling from the
' flow already stored in CalcoloPSI and the boundary temperatures. It then writes the psi values
' and an equivalent transmittance back into ilPonte. Calcolo_VerificaMuffa passes the monthly
' climate data through Calcolo_PreparaVerifica into a Glaser condition set. For unheated-space
' cases it repeats the check with substituted outdoor temperatures and keeps the highest factor.
' The routines share state only through ilPonte and its VerificaSuperficiale.
Imports devDept
Imports devDept.Graphics
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Control

Imports System.Math
Imports TERMOLOG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Meta.Numerics.Matrices
Imports Meta.Numerics.Analysis

Partial Public Class ctrCalcolo
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Because of On Error Resume Next, a failing statement is skipped and the routine carries on
    ''' with whatever values it already has; possoCalcolarePonte depends only on the segment count
    ''' and the summed L·U terms.
    ''' </summary>
    Private Sub Calcolo_CalcolaPSI(ByRef possoCalcolarePonte As Boolean)
        On Error Resume Next

        Dim lIntI As Double, lIntN As Double
        Dim pSI_I As Double, pSI_E As Double

        Dim flusso_I As Double

        Dim nU As Double

        Dim bolo_scelto As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura

        ' Running L·U sums per side, filled only by geometric segments; they stay zero otherwise
        ' and are read only by the unheated-space psi formulas further down.
        Dim u_l, u_t, u_b, u_t2, u_dwdt, u_d As Double
        Dim Descrizione As String = ""

        ' u_dwdt and u_d are computed only for this archetype; for the others they start at zero
        ' when handed to CalcolaUDaPuntoAPunto.
        If ilPonte.Archetipo = TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Solaio_Lineare_locale_non_riscaldato Then
            ilPonte.CalcolaUDaPuntoAPuntodwdt(u_dwdt, u_d)
        End If
        Dim currentflipped As Boolean
        For i = 0 To ilPonte.SegmentiDiMisura.Count - 1
            bolo_scelto = ilPonte.SegmentiDiMisura.Item(i)
            ' A segment counts only when its Numerico flag matches PersonalizzaCalcoloPSI: stored
            ' L and U when both are true, geometric U when both are false; a mismatched segment
            ' adds nothing to any sum.
            If bolo_scelto.Numerico AndAlso ilPonte.PersonalizzaCalcoloPSI = True Then
                nU = bolo_scelto.U
                Select Case bolo_scelto.Tipo
                    Case TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.ESTERNO
                        lIntN += bolo_scelto.L * nU
                    Case TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.INTERNO
                        lIntI += bolo_scelto.L * nU
                    Case TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.TERRENO
                        ' Ground segments add half of U times the floor dimension A/(P/2) to the
                        ' internal sum, and half of U times that dimension plus the wall thickness
                        ' to the external sum. Example: A 50, P 30, wall 0.3, U 0.4 give A/(P/2)
                        ' 3.333, internal +0.667, external +0.727. A zero perimeter skips the
                        ' segment.
                        If ilPonte.PerimetroPavimento <> 0 Then
                            lIntI += 0.5 * (ilPonte.AreaPavimento / (0.5 * ilPonte.PerimetroPavimento)) * bolo_scelto.U
                            lIntN += 0.5 * (ilPonte.SpessorePareteSuPavimento + ilPonte.AreaPavimento / (0.5 * ilPonte.PerimetroPavimento)) * bolo_scelto.U
                        End If
                End Select
            ElseIf Not bolo_scelto.Numerico AndAlso ilPonte.PersonalizzaCalcoloPSI = False Then
                ''geometrico
                nU = ilPonte.CalcolaUDaPuntoAPunto(bolo_scelto.PuntoA.x, bolo_scelto.PuntoA.y, _
                                      bolo_scelto.PuntoB.x, bolo_scelto.PuntoB.y, Descrizione, bolo_scelto.Verso = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.R, u_dwdt, u_d)
                ' The geometric length, U and description are written back on the segment, so they
                ' persist after this call.
                bolo_scelto.L = bolo_scelto.LineaDiCalcolo.GetL
                bolo_scelto.U = nU
                bolo_scelto.Descrizione = Descrizione

                Select Case bolo_scelto.Tipo
                    Case TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.ESTERNO
                        lIntN += bolo_scelto.L * nU
                        ' External segments feed u_l or u_t and internal ones u_b or u_t2 by
                        ' Verso; any other Verso reaches only lIntN or lIntI.
                        Select Case bolo_scelto.Verso
                            Case TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.L
                                u_l += bolo_scelto.L * nU
                            Case TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.T
                                u_t += bolo_scelto.L * nU
                        End Select
                    Case TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.INTERNO
                        lIntI += bolo_scelto.L * nU
                        Select Case bolo_scelto.Verso
                            Case TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.B
                                u_b += bolo_scelto.L * nU
                            Case TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.T
                                u_t2 += bolo_scelto.L * nU
                        End Select
                    Case TERMOLOG.Archivi.PontiTermici.E_TIPO_SEGMENTO_MISURA.TERRENO
                        If ilPonte.PerimetroPavimento <> 0 Then
                            lIntI += 0.5 * (ilPonte.AreaPavimento / (0.5 * ilPonte.PerimetroPavimento)) * nU
                            lIntN += 0.5 * (ilPonte.SpessorePareteSuPavimento + ilPonte.AreaPavimento / (0.5 * ilPonte.PerimetroPavimento)) * nU
                        End If
                End Select
            End If
        Next ''END FOR I -----

        ilPonte.NumTriangoli = pLaFemMesh.Elements.Length

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''' CONDIZIONI AL CONTORNO :
        If ilPonte.CondizioniAlContorno.Count > 0 Then
            ilPonte.GetCondizioni(ilPonte.TemperaturaEsterna, ilPonte.TemperaturaInterna, ilPonte.TemperaturaZnr, ilPonte.TemperaturaTerreno, currentflipped)
            ' Interior and exterior temperatures are overwritten with the highest and lowest
            ' boundary-condition temperatures, so the difference spans the whole set; any
            ' condition at position R marks the case as flipped.
            Dim lCA As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CondizioneAlContorno = ilPonte.CondizioniAlContorno(0)
            ilPonte.TemperaturaInterna = lCA.Temperatura
            ilPonte.TemperaturaEsterna = lCA.Temperatura
            For i = 0 To ilPonte.CondizioniAlContorno.Count - 1
                lCA = ilPonte.CondizioniAlContorno(i)
                ilPonte.TemperaturaInterna = Math.Max(lCA.Temperatura, ilPonte.TemperaturaInterna)
                ilPonte.TemperaturaEsterna = Math.Min(lCA.Temperatura, ilPonte.TemperaturaEsterna)
                If lCA.Posizione = TERMOLOG.Archivi.PontiTermici.E_POSIZIONE.R Then currentflipped = True
            Next
        End If

        ' When flipped the internal-side flow is used, otherwise the external one; the absolute
        ' value makes the sign of the stored flow irrelevant.
        If currentflipped Then
            flusso_I = Math.Abs(ilPonte.CalcoloPSI.FlussoI)
        Else
            flusso_I = Math.Abs(ilPonte.CalcoloPSI.FlussoE)
        End If
        ' Dividing by the temperature difference gives the coupling L2D. Example: flow 30 with 20
        ' and 0 degrees gives 1.5; an internal sum of 1.2 then yields PsiI 0.3.
        flusso_I = flusso_I / (ilPonte.TemperaturaInterna - ilPonte.TemperaturaEsterna)
        ' And and Or do not short-circuit, so both sides are evaluated; the result is true when
        ' segments exist and at least one sum is positive.
        possoCalcolarePonte = (ilPonte.SegmentiDiMisura.Count > 0) And (lIntI > 0 Or lIntN > 0)
        pSI_I = flusso_I - lIntI
        pSI_E = flusso_I - lIntN


        ilPonte.CalcoloPSI.L2D = flusso_I
        ilPonte.CalcoloPSI.PsiE = pSI_E
        ilPonte.CalcoloPSI.PsiI = pSI_I

        If ilPonte.PonteSuLocaleNonRiscaldato Then
            ' With F1 = Lie+Lif, F2 = Lie+Lfe and F3 = Lif+Lfe, these halves solve for each
            ' coupling. Example: flows 3, 4 and 5 give Lie 1, Lif 2, Lfe 3.
            ilPonte.CalcoloPSI.Lie = Math.Abs(ilPonte.CalcoloPSI.Flusso1 + ilPonte.CalcoloPSI.Flusso2 - ilPonte.CalcoloPSI.Flusso3) / 2.0#
            ilPonte.CalcoloPSI.Lif = Math.Abs(ilPonte.CalcoloPSI.Flusso1 - ilPonte.CalcoloPSI.Flusso2 + ilPonte.CalcoloPSI.Flusso3) / 2.0#
            ilPonte.CalcoloPSI.Lfe = Math.Abs(ilPonte.CalcoloPSI.Flusso2 + ilPonte.CalcoloPSI.Flusso3 - ilPonte.CalcoloPSI.Flusso1) / 2.0#
            ilPonte.CalcoloPSI.Tetae = ilPonte.TemperaturaEsterna
            ilPonte.CalcoloPSI.Tetai = ilPonte.TemperaturaInterna
            ilPonte.CalcoloPSI.Tetaf = ilPonte.TemperaturaZnr

            ' PsiE = Lie - u_l + (Lif - u_t) * (Tetai - Tetaf) / (Tetai - Tetae)
            ilPonte.CalcoloPSI.PsiE = ilPonte.CalcoloPSI.Lie - u_l + _
                (ilPonte.CalcoloPSI.Lif - u_t) * (ilPonte.CalcoloPSI.Tetai - ilPonte.CalcoloPSI.Tetaf) / (ilPonte.CalcoloPSI.Tetai - ilPonte.CalcoloPSI.Tetae)
            ' PsiI = Lie - u_b + (Lif - u_t2) * (Tetai - Tetaf) / (Tetai - Tetae)
            ilPonte.CalcoloPSI.PsiI = ilPonte.CalcoloPSI.Lie - u_b + _
                (ilPonte.CalcoloPSI.Lif - u_t2) * (ilPonte.CalcoloPSI.Tetai - ilPonte.CalcoloPSI.Tetaf) / (ilPonte.CalcoloPSI.Tetai - ilPonte.CalcoloPSI.Tetae)

            ' The external flow is rebuilt from the two couplings, so the equivalent transmittance
            ' below uses the combined loss; the PsiE and PsiI just above replace the values stored
            ' before this block.
            ilPonte.CalcoloPSI.FlussoE = ilPonte.CalcoloPSI.Lie * (ilPonte.CalcoloPSI.Tetai - ilPonte.CalcoloPSI.Tetae)
            ilPonte.CalcoloPSI.FlussoE += ilPonte.CalcoloPSI.Lif * (ilPonte.CalcoloPSI.Tetai - ilPonte.CalcoloPSI.Tetaf)
        End If

        ilPonte.TrasmittanzaEquivalente.Flusso = ilPonte.CalcoloPSI.FlussoE
        ilPonte.TrasmittanzaEquivalente.TMax = ilPonte.TemperaturaInterna
        ilPonte.TrasmittanzaEquivalente.Tmin = ilPonte.TemperaturaEsterna
        ' Ueqv is FlussoE over the boundary temperature span, e.g. 30 over 20 gives 1.5; FlussoE
        ' is used even in the flipped case.
        ilPonte.TrasmittanzaEquivalente.Ueqv = Math.Abs(ilPonte.TrasmittanzaEquivalente.Flusso / (ilPonte.TrasmittanzaEquivalente.TMax - ilPonte.TrasmittanzaEquivalente.Tmin))
    End Sub

    Private Sub Calcolo_TRasmittanzaEquivalente()


    End Sub

    ''' <summary>
    ''' Errors are skipped by On Error Resume Next. The base check runs first; each alternative pass
    ''' below can only raise frsiMax and change meseCritico, never lower them, and restores the
    ''' outdoor temperatures it replaced.
    ''' </summary>
    Public Sub Calcolo_VerificaMuffa()
        On Error Resume Next

        Dim verificaEsterno As New TERMOLOG.Archivi.Glaser.CondizioniAlContorno
        verificaEsterno = Calcolo_PreparaVerifica(verificaEsterno)

        verificaEsterno.CalcolaMeseCritico(ilPonte.VerificaSuperficiale.frsiMax, ilPonte.VerificaSuperficiale.meseCritico)

        ilPonte.VerificaSuperficiale.Valori = verificaEsterno.Valori

        ' Cleared so no earlier result remains when neither unheated-space branch runs; if both
        ' run, the second one's values are kept.
        ilPonte.VerificaSuperficiale.ValoriZNR = Nothing

        ''prova  appartamento :
        ''calcolo temperatura media annua aria (ZNR)
        Dim Terntl As Double = Nothing
        Dim Tznr As Double = Nothing
        Dim Tznrcounter As Integer
        Dim Temp() As Double
        Dim Flux() As Double
        If ilPonte.Archetipo = TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Solaio_Lineare_locale_non_riscaldato AndAlso ilPonte.DoppioCalcolo Then
            ReDim Temp(11)
            ReDim Flux(11)
            ' Terntl becomes the annual mean of the twelve outdoor temperatures.
            For i = 0 To 11
                Terntl += ilPonte.VerificaSuperficiale.DatiClimatici(i).Te
            Next
            Terntl /= 12.0
            For i = 0 To 11
                ' Tznrcounter is i+1 wrapped to 0 after 11, so each month's value lands in the
                ' next month: i = 0 writes month 1, i = 11 writes month 0. Example: mean 12 and
                ' month-0 Te 2 give Tznr 7, stored in month 1.
                If Tznrcounter < 11 Then
                    Tznrcounter = i + 1
                Else
                    Tznrcounter = 0
                End If
                Temp(i) = ilPonte.VerificaSuperficiale.DatiClimatici(i).Te
                ''
                Tznr = Terntl
                Tznr += ilPonte.VerificaSuperficiale.DatiClimatici(i).Te
                Tznr /= 2.0
                ilPonte.VerificaSuperficiale.DatiClimatici(Tznrcounter).Tznr = Tznr
                ' Original humidity is saved before Fie and FieTerra are forced to 100 for this
                ' pass; only Fie is restored afterwards.
                Flux(i) = ilPonte.VerificaSuperficiale.DatiClimatici(i).Fie
                ilPonte.VerificaSuperficiale.DatiClimatici(i).Fie = 100.0#
                ilPonte.VerificaSuperficiale.DatiClimatici(i).FieTerra = 100
            Next
            For i = 0 To 11
                ''temperatura esterna = tznr
                ilPonte.VerificaSuperficiale.DatiClimatici(i).Te = ilPonte.VerificaSuperficiale.DatiClimatici(i).Tznr
            Next
            ''
            Dim meseCritico2 As String = ""
            Dim frsiZNR As Double
            ''
            Dim verificaEsternoZNR As New TERMOLOG.Archivi.Glaser.CondizioniAlContorno
            '''''''''''''''''''
            verificaEsternoZNR = Calcolo_PreparaVerifica(verificaEsternoZNR)
            ' The pass with Te replaced by the shifted zone temperatures replaces the base result
            ' only if its factor is higher.
            verificaEsternoZNR.CalcolaMeseCritico(frsiZNR, meseCritico2)
            ilPonte.VerificaSuperficiale.ValoriZNR = verificaEsternoZNR.Valori
            ''''''''''''''''''''
            If frsiZNR > ilPonte.VerificaSuperficiale.frsiMax Then
                ilPonte.VerificaSuperficiale.frsiMax = frsiZNR
                ilPonte.VerificaSuperficiale.meseCritico = meseCritico2
            End If

            ' Restores the outdoor temperature and humidity so later steps see the original
            ' climate.
            For i = 0 To 11
                ilPonte.VerificaSuperficiale.DatiClimatici(i).Te = Temp(i)
                ilPonte.VerificaSuperficiale.DatiClimatici(i).Fie = Flux(i)
            Next
        End If

        If ilPonte.PonteSuLocaleNonRiscaldato Then
            ReDim Temp(11)
            Dim Tili As Double
            For i = 0 To 11
                ' The outdoor temperature is replaced by a value between interior and outdoor
                ' weighted by btrx. Example: interior 20, Te 0, btrx 0.8 give 4.
                Tili = ilPonte.TemperaturaInterna - (ilPonte.TemperaturaInterna - ilPonte.VerificaSuperficiale.DatiClimatici(i).Te) * ilPonte.btrx
                Temp(i) = ilPonte.VerificaSuperficiale.DatiClimatici(i).Te
                ''''''''''''''''''''
                ilPonte.VerificaSuperficiale.DatiClimatici(i).Te = Tili
                ilPonte.VerificaSuperficiale.DatiClimatici(i).Tznr = Tili
            Next
            ''
            Dim meseCritico2 As String = ""
            Dim frsiZNR As Double
            ''
            Dim verificaEsternoZNR As New TERMOLOG.Archivi.Glaser.CondizioniAlContorno
            verificaEsternoZNR = Calcolo_PreparaVerifica(verificaEsternoZNR)
            verificaEsternoZNR.CalcolaMeseCritico(frsiZNR, meseCritico2)
            ilPonte.VerificaSuperficiale.ValoriZNR = verificaEsternoZNR.Valori
            ''''''''''''''''''''
            If frsiZNR > ilPonte.VerificaSuperficiale.frsiMax Then
                ilPonte.VerificaSuperficiale.frsiMax = frsiZNR
                ilPonte.VerificaSuperficiale.meseCritico = meseCritico2
            End If


            For i = 0 To 11
                ilPonte.VerificaSuperficiale.DatiClimatici(i).Te = Temp(i)
                ' After restoring Te, FieTerra is copied from Fie, which also undoes the 100 set
                ' in the branch above.
                ilPonte.VerificaSuperficiale.DatiClimatici(i).FieTerra = ilPonte.VerificaSuperficiale.DatiClimatici(i).Fie
            Next
        End If

        ' Example: frsiMax 0.7 gives Ucritica 1.2.
        ilPonte.VerificaSuperficiale.Ucritica = (1.0# - ilPonte.VerificaSuperficiale.frsiMax) / 0.25

        ' With DoppioCalcolo the interior temperature comes from the bridge, otherwise from
        ' VerificaSuperficiale.Ti.
        If ilPonte.DoppioCalcolo Then
            ilPonte.VerificaSuperficiale.frsi = (ilPonte.VerificaSuperficiale.Tsi - ilPonte.VerificaSuperficiale.Te) / (ilPonte.TemperaturaInterna - ilPonte.VerificaSuperficiale.Te)
        Else
            ilPonte.VerificaSuperficiale.frsi = (ilPonte.VerificaSuperficiale.Tsi - ilPonte.VerificaSuperficiale.Te) / (ilPonte.VerificaSuperficiale.Ti - ilPonte.VerificaSuperficiale.Te)
        End If

        ' Surface temperature at the critical factor: frsiMax 0.7 with Tint 20 and Te 0 gives 14.
        ilPonte.VerificaSuperficiale.Tfrsimax = ilPonte.VerificaSuperficiale.frsiMax * (ilPonte.VerificaSuperficiale.Tint - ilPonte.VerificaSuperficiale.Te) + ilPonte.VerificaSuperficiale.Te
    End Sub
    ''' <summary>
    ''' Fills the passed Glaser object and returns the same instance, replacing any previous month
    ''' list. The function is Shared yet reads ilPonte and Nome_db, so those are Shared members too.
    ''' </summary>
    Private Shared Function Calcolo_PreparaVerifica(ByVal verificaEsterno As Glaser.CondizioniAlContorno) As Glaser.CondizioniAlContorno
        On Error Resume Next
        verificaEsterno.DatiMesiVerifica = New List(Of TERMOLOG.Archivi.Glaser.CondizioniAlContorno.DatiMese)
        Dim unMese As Glaser.CondizioniAlContorno.DatiMese
        For mm = 0 To 11
            unMese = New Glaser.CondizioniAlContorno.DatiMese
            ' NomeMese takes a month counted from 1 while DatiClimatici is indexed from 0.
            unMese.Mese = Glaser.CondizioniAlContorno.NomeMese(mm + 1)
            unMese.Te = ilPonte.VerificaSuperficiale.DatiClimatici(mm).Te
            unMese.Fie = ilPonte.VerificaSuperficiale.DatiClimatici(mm).Fie
            ' Relative humidities are clamped to 0–100 before entering the check.
            If unMese.Fie > 100.0# Then unMese.Fie = 100.0#
            If unMese.Fie < 0.0# Then unMese.Fie = 0
            unMese.Ti = ilPonte.VerificaSuperficiale.DatiClimatici(mm).Ti
            unMese.Fii = ilPonte.VerificaSuperficiale.DatiClimatici(mm).Fii
            If unMese.Fii > 100.0# Then unMese.Fii = 100.0#
            If unMese.Fii < 0.0# Then unMese.Fii = 0
            unMese.n = ilPonte.VerificaSuperficiale.DatiClimatici(mm).n
            verificaEsterno.DatiMesiVerifica.Add(unMese)
        Next
        verificaEsterno.TipoCalcolo = CInt(ilPonte.VerificaSuperficiale.TipoDiCalcolo)
        verificaEsterno.ProduzioneVapore = CType(ilPonte.VerificaSuperficiale.G, Single)
        verificaEsterno.ClasseEdificio = CInt(ilPonte.VerificaSuperficiale.ClasseUmidità)
        verificaEsterno.VolInterno = CType(ilPonte.VerificaSuperficiale.V, Single)
        Dim c As New TERMOLOG.Archivi.Elementi.Comune
        c.RetrieveFromDbSqlCE(ilPonte.Città.Nome, Nome_db)
        ' The municipality is looked up by city name; an ID above 0 means it was found, and its
        ' heating months counted from 1 are shifted to count from 0. Otherwise the fixed indices 9
        ' and 3 are used on that same scale.
        If c.ID > 0 Then
            verificaEsterno.MeseInizioRisc = c.MeseINIZIALE_RISC - 1
            verificaEsterno.MeseFineRisc = c.MeseFINALE_RISC - 1
        Else
            verificaEsterno.MeseInizioRisc = 9
            verificaEsterno.MeseFineRisc = 3
        End If
        Return verificaEsterno
    End Function

End Class
