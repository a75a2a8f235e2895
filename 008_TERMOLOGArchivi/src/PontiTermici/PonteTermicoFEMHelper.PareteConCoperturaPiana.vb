' Builds a two-dimensional finite-element model of the junction where an upper wall, a floor slab,
' a lower wall and, optionally, a balcony and a beam meet. x starts at 0 on the outer face and
' grows inward, and y starts at 0 on top of the upper wall and grows more negative downward. Two
' cursors, posX and hMurales, walk through the layers and add one rectangle per material. After
' the polygons, the code adds measuring segments, external and internal boundary conditions,
' dimension lines, the mesh size and the header. CentraPonte, NominaStrati and ColoraStrati run
' last, once the model is complete.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CondizioneAlContorno
Imports TERMOLOG.General

Namespace PontiTermici

Partial Public Class PonteTermicoFEMHelper

#Region "Costanti"




#End Region

#Region "Ponti termici predefiniti"

    ''' <summary>
    ''' Lengths such as lunPareteSup, lunSolaio, lunBalcone, ltrave and strave are used as metres,
    ''' while compenetrazione and every Spessore are divided by mille. StratoSolaio and strato are
    ''' indices into solaio.Materiali, and tipoTrave selects how the beam is placed vertically.
    ''' </summary>
    Public Shared Function Crea_PareteConCoperturaPiana(lunPareteSup As Double, lunSolaio As Double, compenetrazione As Double, lunBalcone As Double, StratoSolaio As Integer,
                                                 ltrave As Double, strave As Double, tipoTrave As Integer, strato As Integer, pareteSopra As Opaca, solaio As Opaca,
                                                     pareteSotto As Opaca, balcone As Opaca, matTrave As Materiale, Tint As Double, Test As Double) As PonteTermicoFEM

        ' x collects every polygon, segment and condition, and it is replaced by the models
        ' returned from IntroduciElementoSopra and EliminaPoligoni where those results are
        ' assigned.
        Dim x As New PonteTermicoFEM


        '***********************************************************************************************
        'PONTE TERMICO SOLAIO
        '***********************************************************************************************

        'Errore su indice stratoSolaio
        If solaio.Materiali(0).Tipo = Elementi.Materiale.E_TIPO_MATERIALE.NON_OMOGENEO Then
            ' When the slab's first material is non-homogeneous, the index is moved one entry
            ' later, so the same layer number addresses Materiali one place further on. strato
            ' gets the same shift below.
            StratoSolaio += 1
        End If

        Dim p As PonteTermicoFEM_Poligono
        Dim bMurSuperiore As Double
        Dim _spessore As Double
        Dim spessoreMax As Double = 0
        Dim Lmin As Double  'diametro piu' piccolo
        Dim spessoreParete As Double
        Dim spessoreErba As Double
        Dim spessoreSolaio As Double
        ' Despite its name, this holds the thickness of the upper wall's first layer when that
        ' layer is drawn as a full-width cap; otherwise it stays 0. Every y below the top is
        ' offset by it.
        Dim spessBalcone As Double = 0
        Dim posX As Double = 0
        ' The vertical cursor starts at 0 and only decreases as bands are stacked downward.
        Dim hMurales As Double = 0
        Dim spessoreSottoStrato As Double = 0
        Dim spessoreStrato As Double
        ' Depth of the balcony top below the slab top; it is zeroed when there is no balcony.
        Dim dislivelloBalcone As Double = 0
        Dim spessoreBalcone As Double = 0

        ' Spessore degli strati del solaio sotto lo strato indicato
        For iMul As Integer = StratoSolaio + 1 To solaio.Materiali.Count - 1
            ' The slab loop further down stacks the highest index on top, so this sums the layers
            ' drawn above StratoSolaio. For example, layers of 40, 200 and 15 mm with StratoSolaio
            ' = 0 give 0.215 m.
            dislivelloBalcone += solaio.Materiali(iMul).Spessore / mille
        Next

        If balcone.Id = 0 Then
            ' With no balcony, zeroing its length and offset makes the balcony boundary conditions
            ' and dimensions below drop out and puts TextMAJ at the slab top.
            lunBalcone = 0.0
            dislivelloBalcone = 0.0
        End If

        If solaio.Materiali(0).Tipo = Elementi.Materiale.E_TIPO_MATERIALE.NON_OMOGENEO Then
            strato += 1
        End If

        ' The chosen layer's thickness, plus the sum of the layers drawn above it
        ' (spessoreSottoStrato), locate the beam in the TRAVE section.
        spessoreStrato = solaio.Materiali(strato).Spessore / mille

        For iMul As Integer = strato + 1 To solaio.Materiali.Count - 1
            spessoreSottoStrato += solaio.Materiali(iMul).Spessore
        Next
        spessoreSottoStrato /= mille

        Select Case tipoTrave
            Case 0
                ' For type 0, the beam height is forced to the full thickness of the chosen slab
                ' layer, whatever strave was passed.
                strave = spessoreStrato
        End Select

        'rimossi eventuali poligoni
        Call PulisciStruttura(balcone, True)
        Call PulisciStruttura(pareteSopra, True)
        Call PulisciStruttura(solaio, True)
        Call PulisciStruttura(pareteSotto, True)

        ' Conversioni unita' di misura
        compenetrazione /= mille   ' mm --> m
        spessoreParete = pareteSopra.Spessore / mille        ' mm --> m
        spessoreErba = pareteSotto.Spessore / mille
        spessoreSolaio = solaio.Spessore / mille
        Lmin = Double.MaxValue
        ' The lower wall below the slab is drawn 3 times its thickness tall, with a floor of 1 m.
        bMurSuperiore = 3 * spessoreErba

        If bMurSuperiore < 1.0 Then
            bMurSuperiore = 1.0
        Else
            ' Adding 0.5 before CInt rounds any fractional quotient up. A quotient of 2.1 gives 3
            ' steps of RsiAscendente, while an exact 2.0 becomes 2.5, which CInt rounds to even,
            ' giving 2.
            bMurSuperiore = RsiAscendente * CInt(0.5 + bMurSuperiore / RsiAscendente)
        End If

        ' A zero slab length defaults to 3 slab thicknesses, then gets the same 1 m floor and
        ' rounding as the lower wall.
        If lunSolaio = 0.0 Then lunSolaio = 3 * spessoreSolaio
        If lunSolaio < 1.0 Then
            lunSolaio = 1.0
        Else
            lunSolaio = RsiAscendente * CInt(0.5 + lunSolaio / RsiAscendente)
        End If

        If Not pareteSopra Is Nothing AndAlso pareteSopra.Id > 0 Then

            '     è una parete ===> Condizioni differenziate: isolamento / NO isolamento ESTERNO
            If pareteSopra.Materiali.Count > 1 AndAlso pareteSopra.Materiali(0).Spessore / mille < spessoreParete / 3 Then

                ' The outer layer is thinner than a third of the wall, so it is drawn once as a
                ' cap over the full wall width rather than as a vertical strip, and the walls
                ' below start lower by its thickness.
                p = New PonteTermicoFEM_Poligono(pareteSopra.Nome, DirectCast(pareteSopra.Materiali(0).Clone, Materiale), E_ORIGINE_POLIGONO.WIZARD)
                spessBalcone = pareteSopra.Materiali(0).Spessore / mille
                p.AggiungiRettangolo(posX, hMurales, spessoreParete, -spessBalcone)
                x.Poligoni.Add(p)
                hMurales -= spessBalcone

            End If

        End If

        ' Costruzione poligoni dell'edificio
        If lunPareteSup > 0 Then
            ' PARETE sopra 
            For iMul As Integer = pareteSopra.Materiali.Count - 1 To 0 Step -1

                ' Layers go from last to first, left to right from x = 0, so the last material
                ' touches x = 0. Lmin only takes layers thicker than 1 cm. Otherwise it keeps
                ' MaxValue and falls back to a value derived from the wall thickness.
                p = New PonteTermicoFEM_Poligono(pareteSopra.Nome, DirectCast(pareteSopra.Materiali(iMul).Clone, Materiale), E_ORIGINE_POLIGONO.WIZARD)
                _spessore = pareteSopra.Materiali(iMul).Spessore / mille
                ' The negative height matches the downward walk of hMurales. Each layer is a
                ' vertical strip lunPareteSup tall, laid side by side from x = 0.
                p.AggiungiRettangolo(posX, hMurales, _spessore, -lunPareteSup)
                x.Poligoni.Add(p)
                If _spessore > 0.01 Then Lmin = Math.Min(Lmin, _spessore)
                spessoreMax = Math.Max(spessoreMax, _spessore)
                posX += _spessore
            Next

        End If

        posX = 0.0
        ' hMurales now sits at the slab top, -(spessBalcone + lunPareteSup).
        hMurales -= lunPareteSup

        ' Parete sotto all'altezza del solaio
        For iMul As Integer = pareteSotto.Materiali.Count - 1 To 0 Step -1

            p = New PonteTermicoFEM_Poligono(pareteSotto.Nome, DirectCast(pareteSotto.Materiali(iMul).Clone, Materiale), E_ORIGINE_POLIGONO.WIZARD)
            _spessore = pareteSotto.Materiali(iMul).Spessore / mille
            ' At slab height, the lower wall's layers are drawn spessoreSolaio tall, so the wall
            ' runs through the slab band.
            p.AggiungiRettangolo(posX, hMurales, _spessore, -spessoreSolaio)
            x.Poligoni.Add(p)
            If _spessore > 0.01 Then Lmin = Math.Min(Lmin, _spessore)
            spessoreMax = Math.Max(spessoreMax, _spessore)
            posX += _spessore

        Next

        ' Posiziona sotto la parete superiore- Solaio o parete e spessori degli elementi superiori
        If (Not pareteSopra Is Nothing AndAlso pareteSopra.Id > 0) = False OrElse spessoreParete < spessoreErba Then


            ' Runs when there is no upper wall or it is thinner than the lower wall. The step
            ' between the two inner faces is filled with the slab's last material, which is the
            ' topmost slab layer as drawn.
            p = New PonteTermicoFEM_Poligono(solaio.Nome, DirectCast(solaio.Materiali(solaio.Materiali.Count - 1).Clone, Materiale), E_ORIGINE_POLIGONO.WIZARD)
            Dim spessAult As Double = solaio.Materiali(solaio.Materiali.Count - 1).Spessore / mille

            p.AggiungiRettangolo(spessoreParete, -lunPareteSup - spessBalcone, spessoreErba - spessoreParete, -spessAult)
            x = IntroduciElementoSopra(x, p)

        End If

        posX = 0.0
        ' The cursor moves below the slab band, where the lower wall continues for bMurSuperiore.
        hMurales -= spessoreSolaio

        ' Posiziona sotto il solaio 
        For iMul As Integer = pareteSotto.Materiali.Count - 1 To 0 Step -1

            p = New PonteTermicoFEM_Poligono(pareteSotto.Nome, DirectCast(pareteSotto.Materiali(iMul).Clone, Materiale), E_ORIGINE_POLIGONO.WIZARD)
            _spessore = pareteSotto.Materiali(iMul).Spessore / mille
            p.AggiungiRettangolo(posX, hMurales, _spessore, -bMurSuperiore)
            x.Poligoni.Add(p)
            posX += _spessore

        Next

        Dim pCompenetrazione As PonteTermicoFEM_Poligono

        If compenetrazione > 0 Then

            ' trave, cementro
            pCompenetrazione = New PonteTermicoFEM_Poligono("trave", New Materiale, E_ORIGINE_POLIGONO.WIZARD)
            ' The temporary block starts compenetrazione inside the lower wall's inner face. It is
            ' 1 m wide and spessoreSolaio tall, and it is drawn upward from the slab underside.
            posX = spessoreErba - compenetrazione
            hMurales = -lunPareteSup - spessoreSolaio - spessBalcone
            pCompenetrazione.AggiungiRettangolo(posX, hMurales, 1, spessoreSolaio)
            ' The marker GUID lets EliminaPoligoni find this temporary block right after
            ' IntroduciElementoSopra has placed it, so the block does not stay in the model.
            pCompenetrazione.GUID = "xxxxxx"
            IntroduciElementoSopra(x, pCompenetrazione)
            x = EliminaPoligoni(x, pCompenetrazione.GUID)
            ' The slab grows by the penetration, so it still ends at spessoreErba plus the
            ' requested length. For example, 100 mm of penetration and a 1 m slab give a slab from
            ' spessoreErba - 0.1 to spessoreErba + 1.0.
            lunSolaio += compenetrazione

        End If

        'solaio
        posX = spessoreErba - compenetrazione

        ' Slab layers are stacked downward from the slab top, last material first, so material 0
        ' lies at the underside.
        hMurales = -lunPareteSup - spessBalcone
        For iMul As Integer = solaio.Materiali.Count - 1 To 0 Step -1


            p = New PonteTermicoFEM_Poligono(solaio.Nome, DirectCast(solaio.Materiali(iMul).Clone, Materiale), E_ORIGINE_POLIGONO.WIZARD)
            _spessore = solaio.Materiali(iMul).Spessore / mille
            p.AggiungiRettangolo(posX, hMurales, lunSolaio, -_spessore)
            x.Poligoni.Add(p)
            If _spessore > 0.01 Then Lmin = Math.Min(Lmin, _spessore)
            spessoreMax = Math.Max(spessoreMax, _spessore)
            hMurales -= _spessore
        Next

        ' Balcone 
        If balcone.Id > 0 Then

            ' The balcony lies outside the outer face, from x = -lunBalcone to 0. Its layers are
            ' stacked in list order, and its top is dislivelloBalcone below the slab top.
            posX = -lunBalcone
            hMurales = -lunPareteSup - dislivelloBalcone - spessBalcone
            For iMul As Integer = 0 To balcone.Materiali.Count - 1


                p = New PonteTermicoFEM_Poligono(balcone.Nome, DirectCast(balcone.Materiali(iMul).Clone, Materiale), E_ORIGINE_POLIGONO.WIZARD)
                _spessore = balcone.Materiali(iMul).Spessore / mille
                p.AggiungiRettangolo(posX, hMurales, lunBalcone, -_spessore)
                x.Poligoni.Add(p)
                hMurales -= _spessore
                If _spessore > 0.01 Then Lmin = Math.Min(Lmin, _spessore)
                spessoreMax = Math.Max(spessoreMax, _spessore)

            Next

            ' Altezza balcone
            spessoreBalcone = balcone.Spessore / mille  ' mm --> m

        End If

        '***********************************************************************************************
        'TRAVE
        '***********************************************************************************************

        ' Trave con strato interno esposto
        If ltrave > 0 Then

            ' When no beam material is passed, the beam is given a new default Materiale.
            Dim pTrave As New PonteTermicoFEM_Poligono("trave", If(matTrave Is Nothing, New Materiale, DirectCast(matTrave.Clone(), Materiale)), E_ORIGINE_POLIGONO.WIZARD)
            ' The beam ends where the slab begins, at spessoreErba - compenetrazione, and extends
            ' ltrave outward from there.
            posX = spessoreErba - ltrave - compenetrazione
            ' This is the top of the chosen slab layer, since spessoreSottoStrato is the thickness
            ' drawn above it.
            hMurales = -lunPareteSup - spessoreSottoStrato - spessBalcone

            Select Case tipoTrave
                Case 0
                    'trave sotto tetto
                    hMurales -= spessoreStrato
                Case 1
                    'trave sotto pavimento
                    hMurales -= strave
                Case 2
                    'a filo
                    hMurales -= spessoreStrato
            End Select


            pTrave.AggiungiRettangolo(posX, hMurales, ltrave, strave)
            IntroduciElementoSopra(x, pTrave)

        End If

        Dim segMis As PonteTermicoFEM_SegmentoDiMisura

        ' DestraT
        segMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
        ' The outer face of the wall runs from the slab top down to the bottom of the lower wall.
        segMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteSup - spessBalcone, "A"))
        segMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -(lunPareteSup + spessBalcone + bMurSuperiore + spessoreSolaio), "B"))
        segMis.CreaPuntiMisuraU((bMurSuperiore + spessoreSolaio) / 2, spessoreErba, 0.2)
        x.SegmentiDiMisura.Add(segMis)

        ' DestraT
        segMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
        ' A horizontal line at y = -lunPareteSup runs from the slab's inner end back to the outer
        ' face.
        segMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(spessoreErba + lunSolaio - compenetrazione, -lunPareteSup, "B"))
        segMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteSup, "A"))
        segMis.CreaPuntiMisuraU((spessoreErba + lunSolaio) / 2, spessoreErba, 0.2)
        x.SegmentiDiMisura.Add(segMis)

        ' esternoSopra
        segMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
        segMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(spessoreErba, -(lunPareteSup + spessoreSolaio + spessBalcone), "A"))
        segMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(spessoreErba + lunSolaio - compenetrazione, -(lunPareteSup + spessoreSolaio + spessBalcone), "B"))
        ' This copies the measuring points of the segment added just before, the second one.
        ' Adding a segment in between would change which points are copied.
        segMis.PuntoA = DirectCast(x.SegmentiDiMisura(x.SegmentiDiMisura.Count - 1).PuntoA.Clone, PonteTermicoFEM_Punto)
        segMis.PuntoB = DirectCast(x.SegmentiDiMisura(x.SegmentiDiMisura.Count - 1).PuntoB.Clone, PonteTermicoFEM_Punto)
        x.SegmentiDiMisura.Add(segMis)


        ' FF
        segMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
        segMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(spessoreErba, -(lunPareteSup + spessBalcone + spessoreSolaio), "A"))
        segMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(spessoreErba, -(lunPareteSup + spessBalcone + spessoreSolaio + bMurSuperiore), "B"))
        segMis.CreaPuntiMisuraU((bMurSuperiore) / 2, -spessoreErba, 0.2)
        ' This segment reuses the measuring points of the first segment, index 0, so it must stay
        ' the first one added.
        segMis.PuntoA = DirectCast(x.SegmentiDiMisura(0).PuntoA.Clone, PonteTermicoFEM_Punto)
        segMis.PuntoB = DirectCast(x.SegmentiDiMisura(0).PuntoB.Clone, PonteTermicoFEM_Punto)
        x.SegmentiDiMisura.Add(segMis)


        'Condizioni al contorno
        Dim TextMAJ As Double
        Dim Cond As PonteTermicoFEM_CondizioneAlContorno

        'test
        TextMAJ = -(lunPareteSup + spessBalcone + dislivelloBalcone)
        ' Every external condition uses Test with 0.04 as the surface resistance. This one covers
        ' the outer face from the top down to TextMAJ, the balcony top or, without a balcony, the
        ' slab top.
        Cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        Cond.PuntoA = New PonteTermicoFEM_Punto(0.0, 0.0)
        Cond.PuntoB = New PonteTermicoFEM_Punto(0.0, TextMAJ)
        Cond.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
        x.CondizioniAlContorno.Add(Cond)

        ' The three balcony edges (top, outer end and underside) are added only when the balcony
        ' has both length and thickness.
        If lunBalcone > 0 And spessoreBalcone > 0 Then

            'balcone
            Cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            Cond.PuntoA = New PonteTermicoFEM_Punto(0.0, TextMAJ)
            Cond.PuntoB = New PonteTermicoFEM_Punto(-lunBalcone, TextMAJ)
            Cond.DirezioneFlusso = E_DIREZIONE_FLUSSO.DISCENDENTE
            x.CondizioniAlContorno.Add(Cond)


            'balcone
            Cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            Cond.PuntoA = New PonteTermicoFEM_Punto(-lunBalcone, TextMAJ)
            Cond.PuntoB = New PonteTermicoFEM_Punto(-lunBalcone, TextMAJ - spessoreBalcone)
            Cond.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
            x.CondizioniAlContorno.Add(Cond)


            'balcone
            Cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
            Cond.PuntoA = New PonteTermicoFEM_Punto(-lunBalcone, TextMAJ - spessoreBalcone)
            Cond.PuntoB = New PonteTermicoFEM_Punto(0.0, TextMAJ - spessoreBalcone)
            Cond.DirezioneFlusso = E_DIREZIONE_FLUSSO.ASCENDENTE
            x.CondizioniAlContorno.Add(Cond)

        End If


        'Parete sotto
        Cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        ' This external condition resumes on the outer face below the balcony and runs to the
        ' bottom of the lower wall.
        Cond.PuntoA = New PonteTermicoFEM_Punto(0.0, TextMAJ - spessoreBalcone)
        Cond.PuntoB = New PonteTermicoFEM_Punto(0, -(lunPareteSup + spessBalcone + bMurSuperiore + spessoreSolaio))
        Cond.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
        x.CondizioniAlContorno.Add(Cond)

        'test
        Cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoVTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        ' The top edge of the upper wall uses the vertical flow name; the other external edges use
        ' the horizontal one.
        Cond.PuntoA = New PonteTermicoFEM_Punto(0.0, 0.0)
        Cond.PuntoB = New PonteTermicoFEM_Punto(spessoreParete, 0.0)
        Cond.DirezioneFlusso = E_DIREZIONE_FLUSSO.DISCENDENTE
        x.CondizioniAlContorno.Add(Cond)


        Cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        Cond.PuntoA = New PonteTermicoFEM_Punto(spessoreParete, 0.0)
        Cond.PuntoB = New PonteTermicoFEM_Punto(spessoreParete, -(lunPareteSup + spessBalcone))

        Cond.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE

        x.CondizioniAlContorno.Add(Cond)

        Cond = New PonteTermicoFEM_CondizioneAlContorno(Test, 0.04, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        Cond.PuntoA = New PonteTermicoFEM_Punto(spessoreParete, -(lunPareteSup + spessBalcone))
        ' This end point simplifies to spessoreErba + lunSolaio - compenetrazione, which is the
        ' slab's inner end because lunSolaio already includes the penetration.
        Cond.PuntoB = New PonteTermicoFEM_Punto(spessoreParete - compenetrazione + lunSolaio + (spessoreErba - spessoreParete), -(lunPareteSup + spessBalcone))
        Cond.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
        x.CondizioniAlContorno.Add(Cond)

        'INTERNO orizzontale
        Cond = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        ' The internal face of the lower wall below the slab uses RsiOrizzontale.
        Cond.PuntoA = New PonteTermicoFEM_Punto(spessoreErba, -(lunPareteSup + spessBalcone + spessoreSolaio))
        Cond.PuntoB = New PonteTermicoFEM_Punto(spessoreErba, -(bMurSuperiore + spessoreSolaio + lunPareteSup + spessBalcone))
        Cond.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
        x.CondizioniAlContorno.Add(Cond)

        'INTERNO nord
        Cond = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiAscendente, "Temperatura interna: direzione verticale del flusso", E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
        ' The slab underside uses RsiAscendente and upward flow, from the inner wall face to the
        ' slab end.
        Cond.PuntoA = New PonteTermicoFEM_Punto(spessoreErba, -lunPareteSup - spessBalcone - spessoreSolaio)
        Cond.PuntoB = New PonteTermicoFEM_Punto(spessoreErba + lunSolaio - compenetrazione, -lunPareteSup - spessBalcone - spessoreSolaio)
        Cond.DirezioneFlusso = E_DIREZIONE_FLUSSO.ASCENDENTE
        x.CondizioniAlContorno.Add(Cond)

        '***********************************************************************************************
        'Quote 
        '***********************************************************************************************

        Dim quota As PonteTermicoFEM_Quota
        ' Dimension lines sit left of the balcony's outer end, at x = -c.
        Dim c As Double = Math.Max(spessoreParete, spessoreErba) + lunBalcone
        Dim temp As Double
        Dim xQuota As Double
        Dim yQuota As Double

        quota = New PonteTermicoFEM_Quota


        'LATO SOLAIO
        'Alto x
        temp = RsiAscendente
        xQuota = -c

        If lunPareteSup > 0 Then
            ' The upper wall is dimensioned only when it has height; the slab band and the lower
            ' wall below it are always dimensioned.
            AddQuotaV(x, temp, xQuota, -lunPareteSup - spessBalcone, xQuota, 0.0)
        End If

        AddQuotaV(x, temp, xQuota, -lunPareteSup - spessBalcone - spessoreSolaio, xQuota, -lunPareteSup - spessBalcone)
        AddQuotaV(x, temp, xQuota, -lunPareteSup - spessBalcone - spessoreSolaio - bMurSuperiore, xQuota, -lunPareteSup - spessBalcone - spessoreSolaio)

        'Altro x
        xQuota = -c - Math.Max(spessoreParete, spessoreErba) / 2

        ' The balcony thickness is dimensioned in a second column, further out by half the thicker
        ' wall.
        If spessoreBalcone > 0 Then AddQuotaV(x, temp, xQuota, -lunPareteSup - spessBalcone - dislivelloBalcone - spessoreBalcone, xQuota, -lunPareteSup - spessBalcone - dislivelloBalcone)

        'Quote orizzontali
        yQuota = -lunPareteSup - spessBalcone - spessoreSolaio - bMurSuperiore - spessoreErba

        If spessoreBalcone > 0 And lunBalcone > 0 Then AddQuotaH(x, temp, -lunBalcone, yQuota, 0.0, yQuota)

        AddQuotaH(x, temp, 0.0, yQuota, spessoreErba, yQuota)
        ' The slab dimension includes any penetration, because lunSolaio was enlarged by it.
        AddQuotaH(x, temp, spessoreErba, yQuota, spessoreErba + lunSolaio, yQuota)

        'Raffittimento mesh primarie
        If Lmin = Double.MaxValue Then
            ' No layer was thicker than 1 cm, so the size falls back to a value derived from the
            ' thicker wall.
            Lmin = Math.Max(spessoreParete, spessoreErba) / ventiMetri
        End If

        'If minimum thickness is equal to the maximum, make the former smaller
        If Lmin = spessoreMax Then Lmin /= 10

        'lunghezza min della mesh
        x.AreaMaxMesh = Math.Pow(Lmin, 2) * 10


        '***********************************************************************************************
        'Header Punto Termico
        '***********************************************************************************************
        x.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Parete_con_copertura_piana
        ' The name comes from the Parete_con_pavimento resource, while the archetype is
        ' Parete_con_copertura_piana.
        x.Nome = My.Resources.Parete_con_pavimento
        x.IdStrutturaPrincipale = pareteSopra.Id
        x.IdStrutturaSecondaria = solaio.Id
        x.IdStrutturaTerziaria = pareteSotto.Id
        x.DirezionePeso = E_DIREZIONE_PESO.Y
        x.Autore = CStr(Abilitazione.CodiceClienteStrong())
        x.DataModifica = Now
        ' The grid is CInt of 3 times lunPareteSup, so lunPareteSup = 1.0 gives 3 for both L and
        ' H.
        x.Griglia.L = CInt(2 * lunPareteSup * 1.5)
        x.Griglia.H = x.Griglia.L
        x.Griglia.Dx = 25           'cm
        x.Griglia.DxPrimario = 100  'cm
        x.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri

        ' These calls come only after every polygon, segment, condition and dimension has been
        ' added.
        Call CentraPonte(x)
        Call NominaStrati(x, True)
        Call ColoraStrati(x)

        Return x

    End Function


#End Region

End Class

End Namespace
