' Builds a two-dimensional finite-element model of a wall cut through by a pillar, for thermal
' bridge calculation. The model is built from rectangles: the pillar and its own layers sit
' between x = 0 and x = L0, optional insulation strips flank it on both sides, and a block of
' wall, L1 wide, extends on each side. Each stack of layers is drawn from h = 0 (the exterior
' face) down to -H0 (the interior face). The wall is split with Spezza to cut out the band that
' becomes the side insulation. Afterwards the code adds measuring segments, the two temperature
' boundary conditions, dimension lines, mesh size and grid settings.
Imports System.IO.File
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.Serialization.Formatters.Binary
Imports LiteDB
Imports LOGICAL.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports Newtonsoft.Json

Namespace PontiTermici
Partial Public Class PonteTermicoFEMHelper



#Region "Archetipi"
    ''' <summary>
    ''' Returns a new PonteTermicoFEM. Along the way it sets Spessore on matPil, and can also set it
    ''' on matIso1 or matIso2. It also splits the layers of parete. The passed objects therefore
    ''' change as well.
    ''' </summary>
    Public Shared Function Crea_PareteConPilastro(parete As TERMOLOG.Archivi.Elementi.Opaca,
                                                  LPil As Double, matPil As Materiale,
                                                  matIso1 As Materiale,
                                                  matIso2 As Materiale, isolatoEsterno As Boolean,
                                                  LIso1 As Double, LIso2 As Double, Iso2Risv As Boolean,
                                                  matInt As Materiale, matEst As Materiale,
                                                  Test As Double, Tint As Double) As PonteTermicoFEM

        PulisciStruttura(parete, True)

        Dim L As Double, TVerticale As Double
        ' L è larghezza e H è spessore pilastro
        ' LIso spessore strati isolanti

        Dim ponte As New PonteTermicoFEM

        Dim L0 As Double = LPil

        ' H0 is the total wall depth in polygon units. Every other Spessore is divided by mille in
        ' the same way, so all coordinates share one unit.
        Dim H0 As Double = parete.Spessore / mille
        ' These are sentinels for the min and max search over the right-hand wall layers. The mesh
        ' fallback further down tests L_int against MaxValue.
        Dim L_int As Double = Double.MaxValue
        Dim L_ext As Double = Double.MinValue
        If TVerticale = Nothing Then TVerticale = H0 * 3

        ' L1 is the width of each flanking wall block, three times the wall depth but never below
        ' 1. For example, H0 = 0.4 gives 1.2, while H0 = 0.3 gives 1.
        Dim L1 As Double = Math.Max(1, H0 * 3)

        Dim pol As New PonteTermicoFEM_Poligono

        ' Despite its name, spessIntonaco sums every layer of the pillar column except the pillar
        ' itself, so the pillar can take up whatever depth is left.
        Dim spessIntonaco = 0.0
        Dim spessIso_est = 0.0

        Dim spessResidSuperiore = 0.0

        If Not matEst Is Nothing AndAlso matEst.Spessore > 0 Then
            spessResidSuperiore = matEst.Spessore
        End If

        Dim spessoreSottoIntonaco As Double = 0.0

        If Not matInt Is Nothing AndAlso matInt.Spessore > 0 Then
            spessoreSottoIntonaco = matInt.Spessore
        End If

        Dim spessoreSottoIso1 As Double = 0.0
        Dim spessoreSottoIso2 As Double = 0.0
        Dim guidIso1 As String = ""
        Dim guidIso2 As String = ""

        If Not matIso1 Is Nothing AndAlso matIso1.Spessore > 0 Then
            spessoreSottoIso1 = matIso1.Spessore
            guidIso1 = matIso1.GUID
        End If

        If Not matIso2 Is Nothing AndAlso matIso2.Spessore > 0 Then
            spessoreSottoIso2 = matIso2.Spessore
            guidIso2 = matIso2.GUID
        End If

        Dim str As Double

        ' matTrasl is built from the interior to the exterior. isolatoEsterno decides whether the
        ' two insulation layers come before or after the pillar.
        Dim matTrasl As New List(Of Materiale)

        If spessoreSottoIntonaco > 0 Then
            matTrasl.Add(matInt)
            spessIntonaco += spessoreSottoIntonaco / mille
        End If

        If spessoreSottoIso1 > 0 AndAlso Not isolatoEsterno Then
            matTrasl.Add(matIso1)
            spessIntonaco += spessoreSottoIso1 / mille
        End If

        If spessoreSottoIso2 > 0 AndAlso Not isolatoEsterno Then
            matTrasl.Add(matIso2)
            spessIntonaco += spessoreSottoIso2 / mille
        End If

        matTrasl.Add(matPil)

        If spessoreSottoIso2 > 0 AndAlso isolatoEsterno Then
            matTrasl.Add(matIso2)
            spessIntonaco += spessoreSottoIso2 / mille
        End If

        If spessoreSottoIso1 > 0 AndAlso isolatoEsterno Then
            matTrasl.Add(matIso1)
            spessIntonaco += spessoreSottoIso1 / mille
        End If

        If spessResidSuperiore > 0 Then
            matTrasl.Add(matEst)
            spessIntonaco += spessResidSuperiore / mille
        End If

        ' The pillar fills the remaining depth. For example, H0 = 0.4 with 0.02 + 0.1 + 0.02 of
        ' other layers leaves 0.26, stored back as 0.26 × mille.
        matPil.Spessore = (H0 - spessIntonaco) * mille

        Dim h_scorr = 0.0
        Dim l_scorr = 0.0

        Dim HS As Double

        ' The loop walks backwards, so the last (exterior) material lies at h = 0 and each
        ' rectangle is stacked below the previous one. h_scorr ends near -H0.
        For i = matTrasl.Count - 1 To 0 Step -1

            pol = New PonteTermicoFEM_Poligono

            HS = matTrasl(i).Spessore / mille

            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr, h_scorr))
            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr + L0, h_scorr))
            h_scorr -= HS
            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr + L0, h_scorr))
            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr, h_scorr))

            pol.Materiale = matTrasl(i).Clone
            ' Layers are labelled by comparing GUIDs with the insulation materials captured above.
            If matTrasl(i).GUID = guidIso1 Or matTrasl(i).GUID = guidIso2 Then
                pol.Nome = "Isolamento pilastro"
            Else
                pol.Nome = "Pilastro"
            End If

            pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

            ponte.Poligoni.Add(pol)

        Next

        Dim sopra As Double

        ' Side insulation strips are built only when a lateral insulation length is given.
        ' Otherwise str and spessIso_est stay 0 and the wall blocks touch the pillar.
        If LIso1 > 0 Or LIso2 > 0 Then

            Dim sottoStrutturaPrima As List(Of Materiale)
            Dim sottoStrutturaDopo As List(Of Materiale)
            If isolatoEsterno Then
                If Not Iso2Risv Then
                    ' The two cuts are measured in Spessore units from the start of the wall's
                    ' layer list. For example, Spessore 400, iso2 50, iso1 80 and est 20 give cuts
                    ' at 250 and 300, leaving a 50-thick band where iso2 sits.
                    sopra = parete.Spessore - (spessoreSottoIso2 + spessoreSottoIso1 + spessResidSuperiore)
                    parete.Spezza(sopra)
                    sottoStrutturaPrima = parete.SottoStrutturaPrima(sopra)

                    sopra = parete.Spessore - (spessoreSottoIso1 + spessResidSuperiore)
                    parete.Spezza(sopra)
                    sottoStrutturaDopo = parete.SottoStrutturaDopo(sopra)
                Else
                    ' With Iso2Risv the band between the two cuts is LIso1 + LIso2 thick. It is
                    ' offset by iso1 only when an iso2 layer exists.
                    sopra = parete.Spessore - (IIf(spessoreSottoIso2 > 0, spessoreSottoIso1, 0) + LIso1 + LIso2 + spessResidSuperiore)
                    parete.Spezza(sopra)
                    sottoStrutturaPrima = parete.SottoStrutturaPrima(sopra)

                    sopra = parete.Spessore - (IIf(spessoreSottoIso2 > 0, spessoreSottoIso1, 0) + spessResidSuperiore)
                    parete.Spezza(sopra)
                    sottoStrutturaDopo = parete.SottoStrutturaDopo(sopra)
                End If

            Else

                If Not Iso2Risv Then
                    ' With internal insulation the cuts are counted from the interior side. The
                    ' first cut is after plaster and iso1, and the second after iso2 as well.
                    sopra = spessoreSottoIso1 + spessoreSottoIntonaco
                    parete.Spezza(sopra)
                    sottoStrutturaPrima = parete.SottoStrutturaPrima(sopra)

                    sopra = spessoreSottoIso1 + spessoreSottoIso2 + spessoreSottoIntonaco
                    parete.Spezza(sopra)
                    sottoStrutturaDopo = parete.SottoStrutturaDopo(sopra)
                Else
                    sopra = IIf(spessoreSottoIso2 > 0, spessoreSottoIso1, 0) + spessoreSottoIntonaco
                    parete.Spezza(sopra)
                    sottoStrutturaPrima = parete.SottoStrutturaPrima(sopra)

                    sopra = IIf(spessoreSottoIso2 > 0, spessoreSottoIso1, 0) + spessoreSottoIntonaco + LIso1 + LIso2
                    parete.Spezza(sopra)
                    sottoStrutturaDopo = parete.SottoStrutturaDopo(sopra)
                End If

            End If

            ' The list is reused to describe the side strip: the layers before the first cut, then
            ' one insulation layer, then the layers after the second cut.
            matTrasl.Clear()

            For i = 0 To sottoStrutturaPrima.Count - 1
                matTrasl.Add(sottoStrutturaPrima(i))

            Next
            ' The insulation in the band is matIso2 when an iso2 layer exists, resized to LIso2
            ' only with Iso2Risv. Otherwise it is matIso1 resized to LIso1.
            If spessoreSottoIso2 > 0 Then
                If Iso2Risv Then
                    matIso2.Spessore = LIso2
                End If

                matTrasl.Add(matIso2)
            Else
                matIso1.Spessore = LIso1
                matTrasl.Add(matIso1)
            End If

            For i = 0 To sottoStrutturaDopo.Count - 1
                matTrasl.Add(sottoStrutturaDopo(i))
            Next


            ' spessIso_est is the horizontal width of each side strip. It is used both for the
            ' rectangles and to shift the wall blocks outward.
            If spessoreSottoIso1 > 0 And spessoreSottoIso2 = 0 Then
                spessIso_est = spessoreSottoIso1 / mille
            Else
                If Iso2Risv Then
                    spessIso_est = spessoreSottoIso2 / mille
                Else
                    spessIso_est = LIso2 / mille
                End If
            End If

            ' With k = 1 the left strip ends at x = 0, and with k = 2 the right strip starts at x
            ' = L0. Both get identical layer stacks.
            For k = 1 To 2

                h_scorr = 0

                If k = 1 Then
                    l_scorr = -spessIso_est
                Else
                    l_scorr = L0
                End If

                For i = matTrasl.Count - 1 To 0 Step -1

                    ' Sottostruttura entries are grouping records rather than drawable layers, so
                    ' they produce no polygon.
                    If matTrasl(i).Tipo = E_TIPO_MATERIALE.Sottostruttura Then
                        Continue For
                    End If

                    pol = New PonteTermicoFEM_Poligono

                    HS = matTrasl(i).Spessore / mille

                    pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr, h_scorr))
                    pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr + spessIso_est, h_scorr))
                    h_scorr -= HS
                    pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr + spessIso_est, h_scorr))
                    pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr, h_scorr))

                    pol.Materiale = matTrasl(i).Clone
                    If matTrasl(i).GUID = guidIso1 Or matTrasl(i).GUID = guidIso2 Then
                        pol.Nome = "Isolamento pilastro"
                    Else
                        pol.Nome = parete.Nome
                    End If

                    pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

                    ponte.Poligoni.Add(pol)

                Next

            Next

            ' str is the offset applied to both wall blocks. It stays at the Double default of 0
            ' when no strip was built.
            str = spessIso_est
        End If

        ' The right wall block spans from L0 + str to L0 + str + L1. Its layers come from parete
        ' after any Spezza splits.
        l_scorr = L0 + str

        h_scorr = 0.0

        For i = parete.Materiali.Count - 1 To 0 Step -1

            If parete.Materiali(i).Tipo = E_TIPO_MATERIALE.Sottostruttura Then
                Continue For
            End If

            pol = New PonteTermicoFEM_Poligono

            HS = parete.Materiali(i).Spessore / mille

            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr, h_scorr))
            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr + L1, h_scorr))
            h_scorr -= HS
            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr + L1, h_scorr))
            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr, h_scorr))

            pol.Materiale = parete.Materiali(i).Clone
            pol.Nome = parete.Nome

            pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

            ponte.Poligoni.Add(pol)

            ' Only layers thicker than 1 cm count towards L_int. L_ext tracks the thickest layer.
            If HS > 0.01 Then L_int = Math.Min(L_int, HS)
            L_ext = Math.Max(L_ext, HS)

        Next

        ' The left wall block mirrors the right one, spanning from -str - L1 to -str. It does not
        ' feed L_int or L_ext.
        l_scorr = -str

        h_scorr = 0.0

        For i = parete.Materiali.Count - 1 To 0 Step -1


            If parete.Materiali(i).Tipo = E_TIPO_MATERIALE.Sottostruttura Then
                Continue For
            End If

            pol = New PonteTermicoFEM_Poligono

            HS = parete.Materiali(i).Spessore / mille

            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr - L1, h_scorr))
            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr, h_scorr))
            h_scorr -= HS
            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr, h_scorr))
            pol.Punti.Add(New PonteTermicoFEM_Punto(l_scorr - L1, h_scorr))

            pol.Materiale = parete.Materiali(i).Clone
            pol.Nome = parete.Nome

            pol.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

            ponte.Poligoni.Add(pol)

        Next

        ' sistemo le misure e le condizioni al contorno

        Dim dist = L1 / 10

        ' dist is taken from the unwidened L1. Widening L1 by the strip width then makes -L1 and
        ' L1 + L0 match the outer edges of the wall blocks.
        L1 += spessIso_est

        ' Two measuring lines run along the exterior face (h = 0) and the interior face (h = -H0)
        ' across the whole model width.
        Dim SD As New PonteTermicoFEM_SegmentoDiMisura
        SD.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
        SD.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(-L1, 0, "A"))
        SD.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L1 + L0, 0, "B"))
        SD.PuntoA = New PonteTermicoFEM_Punto(-L1 / 2, dist, "P1")
        SD.PuntoB = New PonteTermicoFEM_Punto(-L1 / 2, -H0 - dist, "P2")
        ponte.SegmentiDiMisura.Add(SD)

        SD = New PonteTermicoFEM_SegmentoDiMisura
        SD.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
        SD.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(-L1, -H0, "A"))
        SD.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L1 + L0, -H0, "B"))
        SD.PuntoA = New PonteTermicoFEM_Punto(-L1 / 2, dist, "P1")
        SD.PuntoB = New PonteTermicoFEM_Punto(-L1 / 2, -H0 - dist, "P2")
        ponte.SegmentiDiMisura.Add(SD)

        ' The exterior face gets Test with surface resistance 0.04, and the interior face gets
        ' Tint with RsiOrizzontale. Both span the same x range as the measuring lines.
        Dim CAC As New PonteTermicoFEM_CondizioneAlContorno
        CAC.Temperatura = Test
        CAC.RSuperficiale = 0.04
        CAC.NomeCondizione = _nomeFlussoHTest
        CAC.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
        CAC.Posizione = E_POSIZIONE.Esterno
        CAC.PuntoA = New PonteTermicoFEM_Punto(-L1, 0)
        CAC.PuntoB = New PonteTermicoFEM_Punto(L1 + L0, 0)
        ponte.CondizioniAlContorno.Add(CAC)

        CAC = New PonteTermicoFEM_CondizioneAlContorno
        CAC.Temperatura = Tint
        CAC.RSuperficiale = RsiOrizzontale
        CAC.NomeCondizione = _nomeFlussoHTint
        CAC.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
        CAC.Posizione = E_POSIZIONE.Interno
        CAC.PuntoA = New PonteTermicoFEM_Punto(-L1, -H0)
        CAC.PuntoB = New PonteTermicoFEM_Punto(L1 + L0, -H0)
        ponte.CondizioniAlContorno.Add(CAC)

        Dim rsi2002418 = RsiAscendente, hint As Double = H0

        ' Three horizontal dimensions sit at twice the wall depth below the exterior face: left
        ' block, pillar, right block. One vertical dimension gives the wall depth just left of the
        ' model.
        L = -L1 : TVerticale = -hint * 2
        AddQuotaH(ponte, rsi2002418, L, TVerticale, 0, TVerticale)
        AddQuotaH(ponte, rsi2002418, 0, TVerticale, L0, TVerticale)
        AddQuotaH(ponte, rsi2002418, L0, TVerticale, L1 + L0, TVerticale)

        L = -L1 - hint : TVerticale = 0
        AddQuotaV(ponte, rsi2002418, L, TVerticale - H0, L, TVerticale)


        ' If no right-hand layer is thicker than 0.01, the size falls back to the pillar width. A
        ' single repeated thickness is divided by 10, so one thick layer still gets a fine mesh.
        ' For example, 0.3 gives 0.03.
        If L_int = Double.MaxValue Then L_int = L0 / ventiMetri
        If L_int = L_ext Then L_int = L_int / 10

        ' Maximum element area is five times the square of the chosen size. For example, L_int =
        ' 0.015 gives 0.001125.
        ponte.AreaMaxMesh = (L_int ^ 2) * 5

        ponte.TemperaturaInterna = Tint
        ponte.TemperaturaEsterna = Test

        ponte.IdStrutturaPrincipale = parete.Id

        ponte.DirezionePeso = E_DIREZIONE_PESO.Z


        ponte.Autore = Abilitazione.CodiceClienteStrong()
        ponte.DataModifica = Now

        ' The square grid is 1.5 times the model width. For example, L1 = 1 and L0 = 0.3 with no
        ' strips give 3.45.
        ponte.Griglia.L = (2 * L1 + L0) * 1.5
        ponte.Griglia.H = ponte.Griglia.L


        ponte.Griglia.Dx = 10
        ponte.Griglia.DxPrimario = 100
        ponte.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri

        ponte.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Parete_con_pilastro
        ponte.Nome = "Parete con pilastro"

        ' Naming, centring and colouring run only after every polygon, segment and condition
        ' exists, so they operate on the finished model.
        NominaStrati(ponte, True)

        CentraPonte(ponte)

        ColoraStrati(ponte)

        Return ponte

    End Function

#End Region

End Class
End Namespace
