' Builds two-dimensional finite-element thermal bridge models from the layer data of walls and
' floors, and stores a finished model in the structure archive. The wall-with-floor builder places
' walls, floor, crawl space, lean concrete, foundation and soil as polygons through the shared
' Inserisci_* helpers, then adds boundary conditions and measuring segments on the faces those
' shapes create, and finishes with UltimiRitocchi, NominaStrati and ColoraStrati. The corner
' builder draws each wall layer itself as an L-shaped polygon and sizes the mesh from the layer
' thicknesses. CreaFilePntX writes a computed model to the archive database, copies its image and
' zips its XML next to the record.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports TXLib.Geometric
Imports TXLib.Geometric.Operations
Imports TXLib.Geometric.Shapes
Imports clipper_library
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Geometry
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Drawing
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_DimensioneLineare
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono
Imports devDept.Geometry.v2021
Imports TXLib

Namespace PontiTermici
Partial Public Class PonteTermicoFEMHelper

#Region " Ponte nuovo PareteVsTerreno con pavimento "


    'pareteVsEsterno -> se Krivestita da indicare soluzione che monta gherone
    Public Shared Function Crea_PareteConPavimento_Fondazione _
     (lmensola As Double, hterreno As Double,
      pareteVsEsterno As Opaca, paretevsTerra As Opaca, pavimento As Opaca,
      matTerreno As Materiale, matFondazione As Materiale, matAria As Materiale,
      Lsup As Double, Linf As Double, Hsup As Double, Hinf As Double,
      Tint As Double,
      compenetrazione As Double, hVespaio As Double, hMagrone As Double, deltaf As Double,
      Allineamento As E_ALLINEAMENTO,
      Test As Double, TTerra As Double, rsiH As Double, rseH As Double, rsiGiu As Double, rseGiu As Double) As PonteTermicoFEM

        ' Any runtime error is skipped, so a failed insertion leaves ponte as it was before that
        ' step and the build goes on with the remaining pieces.
        On Error Resume Next
        PulisciStruttura(pareteVsEsterno, True)
        PulisciStruttura(paretevsTerra, True)
        PulisciStruttura(pavimento, True)

        'direzione finale controterra pavimento
        Dim L As Double
        'direzione pavimento dalla parete su terreno
        Dim L2 As Double

        'dimensione 1 riferimento parete
        Dim Larif As Double

        'h iniziale,complessiva
        Dim H As Double

        Dim s3Terreno As Double
        Dim s3Fondazione As Double
        Dim s2Terreno As Double
        Dim s2s3 As Double

        Dim ponte As New PonteTermicoFEM

        ' Thicknesses are divided by mille before use; s2s3, the thicker of the two walls, later
        ' fixes the right edge of the soil.
        s2Terreno = pareteVsEsterno.Spessore / mille
        s3Terreno = paretevsTerra.Spessore / mille
        'di riferimento
        s2s3 = Math.Max(s3Terreno, s2Terreno)
        s3Fondazione = pavimento.Spessore / mille

        ' Sentinels handed to the Inserisci_* helpers; if they are still at Double.MaxValue at the
        ' end, no helper changed areaMin.
        Dim areaMin As Double = Double.MaxValue
        Dim areaMax As Double = Double.MinValue

        ' Larif is the drawn wall height: three wall thicknesses with a floor of 1, e.g. s2Terreno
        ' = 0.3 gives 0.9 and so 1, while 0.4 gives 1.2. Since Larif starts at 0, the both-walls
        ' branch computes the same Math.Max(1, 3 * s2Terreno).
        If pareteVsEsterno.Id = 0 Then
            'se manca la parete su esterno freddo,allungo quella sottoterra
            Larif = 3 * s3Terreno
            If Larif < 1 Then Larif = 1
        Else
            If paretevsTerra.Id = 0 Then
                Larif = 3 * s2Terreno
                If Larif < 1 Then Larif = 1
            Else
                'parto da larunghezza parete interno freddo
                Larif += Math.Max(1, 3 * s2Terreno)
            End If
        End If

        '«««««««««««««««««««««  PONTE  »»»»»»»»»»»»»»»»»»»»»

        L = 4
        ' The floor strip is 4 long plus the part that sinks into the wall.
        L += compenetrazione

        ' CENTRO leaves L2 at 0. For DESTRA with s2Terreno = 0.3 and Lsup = 0.6, L2 = 0.15 - 0.3 =
        ' -0.15; SINISTRA gives +0.15. L2 only shifts the foundation.
        Select Case Allineamento
            Case E_ALLINEAMENTO.CENTRO

            Case E_ALLINEAMENTO.DESTRA
                L2 = s2Terreno / 2 - Lsup / 2
            Case E_ALLINEAMENTO.SINISTRA
                L2 = -(s2Terreno / 2 - Lsup / 2)
        End Select

        H = Hinf + Hsup
        ' With no positive ground height, the ground line sits at the foundation's total height,
        ' so hterreno - H becomes 0.
        If hterreno <= 0 Then hterreno = H

        Dim zero As Double
        Dim y As Double

        ' A single wall is drawn from the origin with height Larif. With both walls, the
        ' below-ground wall fills up to hterreno - H, and the exterior wall then starts at that
        ' height, moved sideways by s3Terreno - s2Terreno.
        If pareteVsEsterno.Id = 0 Then
            ponte = Inserisci_Parete(ponte, paretevsTerra, zero, y, Larif, 0, 1, areaMin, areaMax, 0)
        Else
            If paretevsTerra.Id = 0 Then
                ponte = Inserisci_Parete(ponte, pareteVsEsterno, zero, y, Larif, 0, 1, areaMin, areaMax, 0)
            Else
                'altezza terreno-fondazione
                If hterreno - H > 0 Then ponte = Inserisci_Parete(ponte, paretevsTerra, zero, y, hterreno - H, 0, 1, areaMin,
                                                                  areaMax, 0)
                'porto origine allineata con frontale pareteterra
                y += hterreno - H
                ' y moves even when hterreno - H is not positive, so the exterior wall can start
                ' below 0.
                zero += s3Terreno - s2Terreno
                Dim origine As Double = zero 'per parete su terra
                'parete esterno
                ponte = Inserisci_Parete(ponte, pareteVsEsterno, zero, y, Larif, 0, 1, areaMin, areaMax, 0)
            End If
        End If

        ' The floor begins at the inner face of the thicker wall, pulled back by compenetrazione
        ' so that it overlaps the wall.
        If s2Terreno > s3Terreno Then
            zero = s2Terreno - compenetrazione
        Else
            zero = s3Terreno - compenetrazione
        End If
        ' When compenetrazione > 0, a notch 1 wide and s3Fondazione high is cut at the floor
        ' start, at the same level as the floor itself.
        y = deltaf
        'incastro pila su parete esterno freddo
        If compenetrazione > 0 Then ponte = Inserisci_Scasso(ponte, zero, y, 1, s3Fondazione, 0)


        'pavimento
        y = s3Fondazione + deltaf
        ' The floor's reference point is its top, s3Fondazione above deltaf, and the slab spans L
        ' from the start computed above.
        ponte = Inserisci_Solaio(ponte, pavimento, zero, y, L, 1, 0, areaMin, areaMax, 0)

        'magrone
        y = deltaf
        ' Heights are negative, so both layers grow downward from deltaf: the crawl space first,
        ' then the lean concrete below it. Lean concrete is only added when hVespaio > 0.
        If hVespaio > 0 Then
            ponte = Inserisci_Rettangolo(ponte, "Vespaio", matAria, zero, y, 0, L, -hVespaio)
            y = deltaf - hVespaio
            ponte = Inserisci_Rettangolo(ponte, "Magrone", matFondazione, zero, y, 0, L, -hMagrone)
        End If

        ' Centres the lower foundation width under the middle of the thicker wall, then adds L2.
        ' E.g. thicker wall 0.3, Linf = 0.8, L2 = 0: zero = 0.15 - 0.4 = -0.25, and the base sits
        ' at -(Hsup + Hinf).
        zero = (IIf(s2Terreno > s3Terreno, s2Terreno, s3Terreno) / 2 - Linf / 2 + L2)
        y = -(Hsup + Hinf)

        'fondazione
        If Lsup > 0 AndAlso Hsup > 0 AndAlso Linf > 0 AndAlso Hinf > 0 Then
            ponte = Inserisci_T(ponte, "Fondazione", matFondazione, zero, y, 0, Lsup, Linf, Hsup, Hinf, True)
        Else
            ' A negative Linf means a slab under the whole floor. With L = 4, thicker wall 0.3 and
            ' lmensola = 0.5, Linf = 4.8 starting at -0.5, so it ends at 4.3, flush with the floor
            ' end when compenetrazione is 0.
            If Linf < 0 Then
                Linf = L + IIf(s2Terreno > s3Terreno, s2Terreno, s3Terreno) + lmensola
                zero = -lmensola
            End If

            ponte = Inserisci_Rettangolare(ponte, "Fondazione", matFondazione, zero, y, 0, Linf, Hinf, True)
        End If

        'terreno
        Dim terreno As New PonteTermicoFEM_Poligono
        ' ds is s2Terreno - s3Terreno when the exterior wall is thicker, else 0, so the right soil
        ' edge s2s3 - compenetrazione + L - ds always equals s3Terreno - compenetrazione + L.
        Dim ds As Double
        If s2Terreno > s3Terreno Then
            ds = s2Terreno - s3Terreno
        End If

        ' The soil outline runs down the outer wall face from the ground line to deltaf and along
        ' the underside of the floor zone to the right edge. It then goes down to y = -3, back to
        ' x = -20 and up to the ground line.
        zero = 0
        y = hterreno - H
        terreno.Punti.Add(New PonteTermicoFEM_Punto(zero, y))

        zero = 0 'origine 
        y = deltaf
        terreno.Punti.Add(New PonteTermicoFEM_Punto(zero, y))

        zero = s2Terreno
        y = deltaf
        terreno.Punti.Add(New PonteTermicoFEM_Punto(zero, y))

        zero = s2s3 - compenetrazione + L - ds
        y = deltaf
        terreno.Punti.Add(New PonteTermicoFEM_Punto(zero, y))

        zero = s2s3 - compenetrazione + L - ds
        y = -3
        terreno.Punti.Add(New PonteTermicoFEM_Punto(zero, y))

        zero = -20
        y = -3
        terreno.Punti.Add(New PonteTermicoFEM_Punto(zero, y))

        zero = -20
        y = hterreno - H
        terreno.Punti.Add(New PonteTermicoFEM_Punto(zero, y))

        Dim x1, x2, y1, y2 As Double
        ' x1/x2 and y1/y2 are the horizontal and vertical extremes of the soil outline, used to
        ' place the deep soil block and the boundaries.
        terreno.getBoundingBox(x1, x2, y1, y2)

        terreno.Materiale = matTerreno.Clone
        terreno.Codice = "Terreno"
        terreno.Nome = "Terreno"
        terreno.Trasparente = True
        ' The outline goes through IntroduciElementoSotto rather than a plain add, unlike the deep
        ' block below.
        ponte = IntroduciElementoSotto(ponte, terreno)

        terreno = New PonteTermicoFEM_Poligono("Terreno", matTerreno.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
        terreno.Codice = terreno.Nome
        terreno.Trasparente = True
        ' A second soil block of the same width extends 17 below y1, e.g. from -3 down to -20.
        terreno.AggiungiRettangolo(x1, y1, x2 - x1, -17)
        ponte.Poligoni.Add(terreno)

        'secondardo alto
        Dim C As New PonteTermicoFEM_CondizioneAlContorno(TTerra, 0, _
                                                          "Temperatura interna: direzione verticale del flusso",
                                                          E_POSIZIONE.Terreno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        ' The ground temperature acts, with zero surface resistance, along the line y1 between x1
        ' and x2, which is the top of the deep block.
        C.PuntoA = New PonteTermicoFEM_Punto(x1, y1)
        C.PuntoB = New PonteTermicoFEM_Punto(x2, y1)
        C.Muffa = True
        ponte.CondizioniAlContorno.Add(C)

        ' One wall alone stands at x = 0 up to Larif. With both, the exterior wall starts at
        ' s3Terreno - s2Terreno and reaches Larif above the ground, and the inner faces line up at
        ' s3Terreno.
        Dim xEsterno As Double = 0
        Dim xInterno As Double = s3Terreno
        Dim yCima As Double = Larif
        If pareteVsEsterno.Id <> 0 Then
            If paretevsTerra.Id = 0 Then
                xInterno = s2Terreno
            Else
                xEsterno = s3Terreno - s2Terreno
                yCima = hterreno - H + Larif
            End If
        End If

        ' Exterior air at Test with surface resistance 0.04 on the exterior wall face, from the
        ' ground line up to yCima.
        C = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno,
                                                     E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        C.PuntoA = New PonteTermicoFEM_Punto(xEsterno, hterreno - H)
        C.PuntoB = New PonteTermicoFEM_Punto(xEsterno, yCima)
        ponte.CondizioniAlContorno.Add(C)

        ' The outer ground surface runs from the wall face out to x1 with the exterior surface
        ' resistance.
        C = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno,
                                                     E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        C.PuntoA = New PonteTermicoFEM_Punto(xEsterno, hterreno - H)
        C.PuntoB = New PonteTermicoFEM_Punto(x1, hterreno - H)
        ponte.CondizioniAlContorno.Add(C)

        ' Interior air on the inner wall face, from the floor top up to yCima, using the
        ' horizontal-flow resistance.
        C = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTest, E_POSIZIONE.Interno,
                                                     E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        C.PuntoA = New PonteTermicoFEM_Punto(xInterno, deltaf + s3Fondazione)
        C.PuntoB = New PonteTermicoFEM_Punto(xInterno, yCima)
        ponte.CondizioniAlContorno.Add(C)

        ' Interior air on the floor top from the inner wall face to the right edge x2, using the
        ' downward-flow resistance.
        C = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiDiscendente,
                                                     "Temperatura interna: direzione verticale del flusso",
                                                     E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        C.PuntoA = New PonteTermicoFEM_Punto(xInterno, deltaf + s3Fondazione)
        C.PuntoB = New PonteTermicoFEM_Punto(x2, deltaf + s3Fondazione)
        ponte.CondizioniAlContorno.Add(C)

        '««««««««««««««««««««««««««««« ORA I SEGMENTI DI MISURA

        Dim s As New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Terreno)
        ' Interior measuring line along the floor top from the right edge back to the floor start
        ' (point A at x2, B at the wall side).
        s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(x2, deltaf + s3Fondazione, "A"))
        s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(s3Terreno - compenetrazione, deltaf + s3Fondazione, "B"))
        s.CreaPuntiMisuraU(s.LineaDiCalcolo.GetL() / 2, H + hMagrone + hVespaio, 0.2)
        ponte.SegmentiDiMisura.Add(s)

        ' The exterior line under the floor takes its measuring points from segment 0, so it must
        ' be added after the interior floor segment; the pair then shares the same points.
        s = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Terreno)
        s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, deltaf, "B"))
        s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(x2, deltaf, "A"))
        s.NodoFondazioneParete_Pavimento = True
        s.CreaPuntiMisuraU(s.LineaDiCalcolo.GetL() / 2, H + hMagrone + hVespaio, 0.2)
        s.PuntoA = CType(ponte.SegmentiDiMisura.Item(0).PuntoA.Clone(), PonteTermicoFEM_Punto)
        s.PuntoB = CType(ponte.SegmentiDiMisura.Item(0).PuntoB.Clone(), PonteTermicoFEM_Punto)
        ponte.SegmentiDiMisura.Add(s)


        ' The below-ground pair is added only when the ground line is above the floor top; e.g.
        ' hterreno = 1, H = 0.8, deltaf = 0, s3Fondazione = 0.15 gives 0.05 > 0.
        Dim esiste_parete_esterno As Boolean
        'parte sotto solo se più alto spessore ponte
        If hterreno - H - deltaf - s3Fondazione > 0 Then
            esiste_parete_esterno = True
            s = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Terreno)
            s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(s3Terreno, deltaf + s3Fondazione, "B"))
            s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(s3Terreno, hterreno - H, "A"))
            s.NodoFondazioneParete_Parete = True
            s.CreaPuntiMisuraU(s.LineaDiCalcolo.GetL() * 0.9, s2Terreno, 0.2)
            ponte.SegmentiDiMisura.Add(s)
            'parte esterna
            s = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Terreno)
            s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, hterreno - H, "A"))
            s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, deltaf, "B"))
            s.CreaPuntiMisuraU(s.LineaDiCalcolo.GetL() * RsiAscendente, s2Terreno, 0.2)
            ' Clones the points of the interior segment just added, so these two segments measure
            ' at the same spot.
            s.PuntoA = CType(ponte.SegmentiDiMisura.Item(ponte.SegmentiDiMisura.Count - 1).PuntoA.Clone(), PonteTermicoFEM_Punto)
            s.PuntoB = CType(ponte.SegmentiDiMisura.Item(ponte.SegmentiDiMisura.Count - 1).PuntoB.Clone(), PonteTermicoFEM_Punto)
            ponte.SegmentiDiMisura.Add(s)
        End If

        'esterno grezzo 
        s = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
        s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(s3Terreno, hterreno - H, "B"))
        s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(s3Terreno, hterreno - H + Larif, "A"))
        ' NodoFondazioneParete_Parete goes on the above-ground interior segment only when the
        ' below-ground pair is absent, so one interior wall segment carries the flag.
        If esiste_parete_esterno = False Then s.NodoFondazioneParete_Parete = True
        s.CreaPuntiMisuraU(s.LineaDiCalcolo.GetL() / 2, s2Terreno, 0.2)
        ponte.SegmentiDiMisura.Add(s)

        s = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Esterno)
        s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, hterreno - H + Larif, "A"))
        s.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, hterreno - H, "B"))
        s.CreaPuntiMisuraU(s.LineaDiCalcolo.GetL() / 2, s2Terreno, 0.2)
        ponte.SegmentiDiMisura.Add(s)


        ' A still-unset areaMin falls back to s2Terreno / ventiMetri, and equal bounds are split
        ' by 10.
        If areaMin = Double.MaxValue Then areaMin = s2Terreno / ventiMetri
        If areaMin = areaMax Then areaMin /= 10
        ' The mesh area for this bridge is fixed at 1, whatever areaMin and areaMax hold.
        ponte.AreaMaxMesh = 1
        ponte.hZ = hterreno
        ponte.DirezionePeso = E_DIREZIONE_PESO.Y
        ponte.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Pavimento_su_terreno
        ponte.Nome = "Parete con pavimento su terreno"
        ' The exterior wall is the main structure even when its Id is 0 and only the below-ground
        ' wall was drawn.
        ponte.IdStrutturaPrincipale = pareteVsEsterno.Id
        ponte.IdStrutturaSecondaria = pavimento.Id
        ' UltimiRitocchi runs on the full model before layers are named and coloured, and receives
        ' Larif.
        ponte = UltimiRitocchi(Larif, ponte)

        NominaStrati(ponte, True)
        ColoraStrati(ponte)
        Return ponte
    End Function

    ''' <summary>
    ''' Saves the model as an archive thermal bridge with its PSI values and checks, attaches the
    ''' image found at png_ponte.png in the global temp folder, and zips the model XML to nomefile
    ''' inside folderTemp. The result is True only if zipping succeeded and no error was raised.
    ''' </summary>
    Public Shared Function CreaFilePntX(folderTemp As String, ponteFEM As PonteTermicoFEM, nomefile As String)

        ' Errors do not stop the method; they leave Err.Number set, which turns the returned
        ' result into False.
        On Error Resume Next

        nomefile = IO.Path.Combine(folderTemp, nomefile)

        Dim result
        Dim dbStrutture As String = Nome_dbRelazioneCorrente(folderTemp)

        Dim ponteArchivio As New TERMOLOG.Archivi.Elementi.PonteTermico
        ponteArchivio.NomeDB = dbStrutture
        ponteArchivio.Categoria = ponteFEM.Categoria

        ponteArchivio.Nome = ponteFEM.Nome
        ' The archive name is cut to 255 characters, e.g. a 300-character name keeps its first
        ' 255.
        If ponteArchivio.Nome.Length > 255 Then
            ponteArchivio.Nome = ponteFEM.Nome.Substring(0, 255)
        End If

        ponteArchivio.GUID = ponteFEM.GUID
        ' PsiE and PsiI are copied from the model's PSI calculation, so it must already have run.
        ponteArchivio.PsiE = ponteFEM.CalcoloPSI.PsiE
        ponteArchivio.PsII = ponteFEM.CalcoloPSI.PsiI
        ponteArchivio.DisperdeVerso = "Esterno"

        ponteArchivio.Autore = Strumenti.Abilitazione.CodiceClienteStrong()
        ponteArchivio.Programma = NomeProgrammaEnh("")
        ponteArchivio.RicavatoDa = "Analisi FEM"
        ponteArchivio.FEM = True
        ponteArchivio.FEM_NomeFile = nomefile
        ponteArchivio.MetodoCalcolo = TERMOLOG.Archivi.Elementi.PonteTermico.TIPO_CALCOLO.FEM
        ponteArchivio.StrutturaOggettoIntervento = ponteFEM.VerificaHPRIMOT
        ponteArchivio.VerificaCAM = ponteFEM.VerificaCAM
        ponteArchivio.VerificaDetrazioni = ponteFEM.VerificaDetrazioni
        If ponteFEM.VerificaSuperficiale IsNot Nothing Then
            ponteArchivio.VerificaMuffe = ponteFEM.VerificaSuperficiale.Verificata
            ponteArchivio.meseCritico = ponteFEM.VerificaSuperficiale.meseCritico
            ponteArchivio.frsiMax = ponteFEM.VerificaSuperficiale.frsiMax
            ponteArchivio.frsi = ponteFEM.VerificaSuperficiale.frsi
        Else
            ponteArchivio.VerificaMuffe = False
        End If

        ' The first write comes before the image names, which are built from ponteArchivio.Id as
        ' read after this write.
        ponteArchivio.writeOnDB(dbStrutture, True, 0, False, Nothing)

        Dim nomeImg As String = IO.Path.Combine(Folder_Immagini(), String.Format("ponte-{0}.png", ponteArchivio.Id.ToString))
        Dim nomeFileTemp As String = IO.Path.Combine(Globale.folderTemp, "png_ponte.png")
        ' The same temporary PNG is copied twice: to the image folder and to a temp image folder
        ' beside folderTemp.
        FileCopy(nomeFileTemp, nomeImg)
        Dim nomeImgTemp As String = IO.Path.Combine(FolderTempImg(IO.Path.GetDirectoryName(folderTemp), ""), String.Format("ponte-{0}.png", ponteArchivio.Id.ToString))
        FileCopy(nomeFileTemp, nomeImgTemp)
        ponteArchivio.Immagine = nomeImg
        ' A second write stores the Immagine path set just above.
        ponteArchivio.writeOnDB(dbStrutture, True, 0, False, Nothing)


        ' A fresh GUID-named subfolder keeps this export's files apart from anything else in
        ' folderTemp; it is deleted after zipping.
        Dim folder As String = System.Guid.NewGuid.ToString
        Dim _folderScambioRipristino As String = IO.Path.Combine(folderTemp, folder)
        If IO.Directory.Exists(_folderScambioRipristino) = False Then IO.Directory.CreateDirectory(_folderScambioRipristino)
        ponteFEM.Salva(IO.Path.Combine(_folderScambioRipristino, "pontefem.xml"))

        ' Everything in the subfolder, that is pontefem.xml, is compressed into nomefile.
        Dim compresso As Boolean = TERMOLOG.Strumenti.Zip.Comprimi(_folderScambioRipristino, "*.*", nomefile, False, "", Nothing, False)
        IO.Directory.Delete(_folderScambioRipristino, True)

        ' Err.Number is still set if any earlier step failed under On Error Resume Next.
        result = compresso AndAlso Err.Number = 0
        Return result

    End Function

#End Region

#Region " AngoloInternoEsterno "

    ''' <summary>
    ''' Builds a two-leg corner from the wall layers: each layer, insulation included, becomes an
    ''' L-shaped polygon. interno = True stacks the layers from last to first, False from first to
    ''' last, and False also swaps interior and exterior in the boundary conditions and measuring
    ''' lines.
    ''' </summary>
    Public Shared Function Crea_AngoloInternoEsterno(interno As Boolean,
                                                     parete As Opaca,
                                                     Tint As Double, Test As Double) As PonteTermicoFEM


        PulisciStruttura(parete, False)


        Dim pntx As PonteTermicoFEM = New PonteTermicoFEM()

        Const millimetrid As Double = 1000

        'geometria
        Dim X As Double
        Dim Y2 As Double

        Dim area_min As Double = Double.MaxValue
        Dim area_max As Double = Double.MinValue

        ' m is the total wall thickness, Spessore divided by 1000.
        Dim m As Double = parete.Spessore / millimetrid

        Dim i, i1, i2 As Integer

        Const s As Double = 0.1

        ' Only the loop start, end and step are set here; the other counters stay 0. With no
        ' layers, the loop runs zero times in either direction.
        If interno = False Then
            i1 = parete.Materiali.Count - 1
            i2 = 1
        Else
            i = parete.Materiali.Count - 1
            i2 = -1
        End If

        Dim L_mensola As Double = m * 3
        ' The leg length is three wall thicknesses, at least 1, otherwise rounded to a multiple of
        ' 0.1 by CType. E.g. m = 0.42: 1.26 / 0.1 = 12.6 becomes 13, giving 1.3, and adding m
        ' gives L_mensola = 1.72.
        If L_mensola < 1 Then L_mensola = 1 Else L_mensola = s * CType(L_mensola / s, Integer)

        L_mensola += m

        ' Y2 starts at the outer top edge; each layer lowers it by its thickness while X moves
        ' right by the same amount.
        Y2 = L_mensola

        Dim ess As Double

        ' Every layer, insulation included, gets a polygon and advances X, so the layers fill the
        ' wall up to m, where the inner conditions and measuring lines sit.
        For j As Integer = i To i1 Step i2

            ' With X = 0, Y2 = 1.72 and ess = 0.3, the layer is A(0,0) B(0.3,0) C(0.3,1.42)
            ' D(1.72,1.42) E(1.72,1.72) F(0,1.72): a vertical leg plus a horizontal leg out to
            ' L_mensola.
            Dim poligono As New PonteTermicoFEM_Poligono
            ess = parete.Materiali(j).Spessore / millimetrid

            'top della parete
            poligono.Punti.Add(New PonteTermicoFEM_Punto(X, 0, "A"))

            X += ess
            poligono.Punti.Add(New PonteTermicoFEM_Punto(X, 0, "B"))

            Y2 -= ess
            poligono.Punti.Add(New PonteTermicoFEM_Punto(X, Y2, "C"))


            poligono.Punti.Add(New PonteTermicoFEM_Punto(L_mensola, Y2, "D"))
            poligono.Punti.Add(New PonteTermicoFEM_Punto(L_mensola, Y2 + ess, "E"))

            poligono.Punti.Add(New PonteTermicoFEM_Punto(X - ess, Y2 + ess, "F"))

            poligono.Materiale = parete.Materiali.Item(j).Clone
            poligono.Nome = parete.Nome
            poligono.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
            pntx.Poligoni.Add(poligono)

            'ma materiali interni che possono "deformare" l'area mesh della muratura
            If ess > 0.01 Then
                ' Layers 0.01 thick or less are left out of the minimum so they cannot shrink the
                ' mesh size, but every layer counts toward the maximum.
                area_min = Math.Min(area_min, ess)
            End If
            area_max = Math.Max(area_max, ess)
        Next

        '«««««««««««««««««««««  PONTE  »»»»»»»»»»»»»»»»»»»»»


        Dim ds As Double = L_mensola / 10

        'misuratori
        Dim m1 As PonteTermicoFEM_SegmentoDiMisura

        ' The exterior line follows the outer faces, x = 0 up to the corner and then y = L_mensola
        ' to the leg end. Its two points straddle the vertical leg halfway up, ds outside each
        ' face.
        m1 = New PonteTermicoFEM_SegmentoDiMisura
        m1.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
        m1.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))

        m1.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, L_mensola, "F"))

        m1.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L_mensola, L_mensola, "G"))

        Y2 = (L_mensola - m) / 2
        X = 0
        m1.PuntoA = New PonteTermicoFEM_Punto(X - ds, Y2, "P1")

        X = m
        m1.PuntoB = New PonteTermicoFEM_Punto(X + ds, Y2, "P2")

        pntx.SegmentiDiMisura.Add(m1)

        m1 = New PonteTermicoFEM_SegmentoDiMisura
        m1.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
        m1.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(m, 0, "B"))

        m1.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(m, L_mensola - m, "C"))

        m1.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L_mensola, L_mensola - m, "D"))

        ' The interior line follows the inner faces x = m and y = L_mensola - m. Its points cross
        ' the horizontal leg at three quarters of its length, ds beyond each face.
        m1.PuntoA = New PonteTermicoFEM_Punto(L_mensola * 0.75, L_mensola + ds, "P1")
        m1.PuntoB = New PonteTermicoFEM_Punto(L_mensola * 0.75, L_mensola - m - ds, "P1")

        pntx.SegmentiDiMisura.Add(m1)

        'condizioni per il tabulato
        'secondardo alto
        Dim C As PonteTermicoFEM_CondizioneAlContorno

        ' Outer faces get Test with resistance 0.04, and inner faces get Tint with the
        ' horizontal-flow resistance.
        C = New PonteTermicoFEM_CondizioneAlContorno
        C.Temperatura = Test
        C.RSuperficiale = 0.04
        C.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
        C.Posizione = E_POSIZIONE.Esterno
        C.PuntoA = New PonteTermicoFEM_Punto(0, 0, "A")
        C.PuntoB = New PonteTermicoFEM_Punto(0, L_mensola, "F")
        pntx.CondizioniAlContorno.Add(C)

        C = New PonteTermicoFEM_CondizioneAlContorno
        C.Temperatura = Test
        C.RSuperficiale = 0.04
        C.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
        C.Posizione = E_POSIZIONE.Esterno
        C.PuntoA = New PonteTermicoFEM_Punto(0, L_mensola, "A")
        C.PuntoB = New PonteTermicoFEM_Punto(L_mensola, L_mensola, "F")
        pntx.CondizioniAlContorno.Add(C)


        C = New PonteTermicoFEM_CondizioneAlContorno
        C.Temperatura = Tint
        C.RSuperficiale = RsiOrizzontale
        C.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
        C.Posizione = E_POSIZIONE.Interno
        C.PuntoA = New PonteTermicoFEM_Punto(m, 0, "B")
        C.PuntoB = New PonteTermicoFEM_Punto(m, L_mensola - m, "C")
        pntx.CondizioniAlContorno.Add(C)

        C = New PonteTermicoFEM_CondizioneAlContorno
        C.Temperatura = Tint
        C.RSuperficiale = RsiOrizzontale
        C.Posizione = E_POSIZIONE.Interno
        C.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA

        C.PuntoA = New PonteTermicoFEM_Punto(m, L_mensola - m, "C")
        C.PuntoB = New PonteTermicoFEM_Punto(L_mensola, L_mensola - m, "D")
        pntx.CondizioniAlContorno.Add(C)


        'invertito
        'parete verso l'esterno freddo,ha temperatura interna e in questo caso,quindi é interno
        If interno = False Then

            ' Each condition swaps in place: former exterior ones take Tint, RsiOrizzontale and
            ' Interno; all others take Test, 0.04 and Esterno.
            For g1 As Integer = 0 To pntx.CondizioniAlContorno.Count - 1
                If pntx.CondizioniAlContorno(g1).Posizione = E_POSIZIONE.Esterno Then
                    pntx.CondizioniAlContorno(g1).Temperatura = Tint
                    'qui metto rsi
                    pntx.CondizioniAlContorno(g1).RSuperficiale = RsiOrizzontale
                    pntx.CondizioniAlContorno(g1).Posizione = E_POSIZIONE.Interno
                Else
                    pntx.CondizioniAlContorno(g1).Temperatura = Test
                    'qui metto rse
                    pntx.CondizioniAlContorno(g1).RSuperficiale = 0.04
                    pntx.CondizioniAlContorno(g1).Posizione = E_POSIZIONE.Esterno
                End If
            Next

            ' Measuring segment types are swapped the same way, so the labels follow the new
            ' sides.
            For g1 As Integer = 0 To pntx.SegmentiDiMisura.Count - 1
                If pntx.SegmentiDiMisura(g1).Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO Then
                    pntx.SegmentiDiMisura(g1).Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
                Else
                    pntx.SegmentiDiMisura(g1).Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
                End If
            Next
        End If

        Dim x1, x2, y1_, y2_ As Double
        ' Dimension lines sit one wall thickness outside the bounding box: below it, the wall
        ' thickness and then the rest of the width; left of it, the same split of the height.
        pntx.getBoundingBox(x1, x2, y1_, y2_)
        Dim b As Double = 0.1
        Dim spMuro As Double = m

        Dim xN, yN As Double
        yN = y1_ - spMuro
        AddQuotaH(pntx, b, x1 + spMuro, yN, x1, yN)
        AddQuotaH(pntx, b, x2, yN, x1 + spMuro, yN)

        xN = x1 - spMuro
        AddQuotaV(pntx, b, xN, y2_ - spMuro, xN, y2_)
        AddQuotaV(pntx, b, xN, y1_, xN, y2_ - spMuro)

        ' Falls back to m / ventiMetri when no layer exceeded 0.01. Equal bounds, e.g. a single
        ' 0.3 layer, give 0.03.
        If area_min = Double.MaxValue Then
            area_min = m / ventiMetri
        End If
        If area_min = area_max Then
            area_min /= 10
        End If
        ' The mesh area is twice the square of the smallest layer: 0.03 gives 2 * 0.0009 = 0.0018.
        pntx.AreaMaxMesh = Math.Pow(area_min, 2) * 2

        ' Archetype and name stay those of a projecting corner for both values of interno.
        pntx.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Angolo_sporgente

        pntx.Nome = "Angolo sporgente"
        pntx.IdStrutturaPrincipale = parete.Id
        pntx.DirezionePeso = E_DIREZIONE_PESO.Z
        pntx.Autore = Strumenti.Abilitazione.CodiceClienteStrong()
        pntx.DataModifica = Now

        ' The grid side is 2 * L_mensola * 1.5 converted by CInt, e.g. 1.72 gives 5.16 and so 5.
        ' The grid is square, in centimetres.
        pntx.Griglia.L = CInt(2 * L_mensola * 1.5)
        pntx.Griglia.H = pntx.Griglia.L
        pntx.Griglia.Dx = 10
        pntx.Griglia.DxPrimario = 100
        pntx.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri


        NominaStrati(pntx, True)
        ColoraStrati(pntx)


        Return pntx
    End Function


#End Region


End Class
End Namespace
