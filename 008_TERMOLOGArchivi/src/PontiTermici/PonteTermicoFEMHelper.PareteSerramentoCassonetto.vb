Imports LOGICAL.Archivio.Clima
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivio.Confronto.Risultati
Imports TERMOLOG.Archivio.DatiCliente.ElementiProgetto.Elementi
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports TERMOLOG.Strumenti
Imports LOGICAL.Archivio
Imports LOGICAL.Archivio.DatiCliente.StruttureImpianti
Imports LOGICAL.Strumenti
Imports LOGICAL.ControlliBase
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti.Enumerativi
Imports TERMOLOG.Archivi.Clima
Imports RensaTra.CSVReader
Imports TERMOLOG.Archivio
Imports TERMOLOG.Computi
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_ContainerTralicci
Imports TERMOLOG.Archivio.DatiCentrale

Namespace PontiTermici

    Partial Public Class PonteTermicoFEMHelper


        ''' <summary>
        ''' Divisor from mm to m. Example: 300 mm gives 0.3.
        ''' </summary>

        ''' <summary>
        ''' Builds a wall section with a frame, glazing and roller-shutter box. Material thicknesses
        ''' are in mm. L, LTel, HTel, LCass and HCass are used directly in metres. x runs across the
        ''' wall thickness from 0 to spesPar, and y runs along the wall.
        ''' </summary>
        Public Shared Function Crea_PareteSerramentoCassonetto(ByVal L As Double, _
                                                               ByVal parete As Opaca, _
                                                               ByVal vetro As Opaca, _
                                                               ByVal matTelaio As Materiale, _
                                                               ByVal matTaglio As Materiale, _
                                                               ByVal LTel As Double, _
                                                               ByVal HTel As Double, _
                                                               ByVal posizioneTelaio As Integer, _
                                                               ByVal matSoglia As Materiale, _
                                                               ByVal matIsolante As Materiale, _
                                                               ByVal bucaSoglia As Boolean, _
                                                               ByVal matCass As Materiale, _
                                                               ByVal LCass As Double, _
                                                               ByVal HCass As Double, _
                                                               ByVal isolanteCass As Materiale, _
                                                               ByVal aria As Materiale, _
                                                               ByVal Tint As Double, _
                                                               ByVal Test As Double) As PonteTermicoFEM

            ' Ripulisco la parete se mi arrivano pezzi vuoti
            PulisciStruttura(parete, False)

            Dim ponte As New PonteTermicoFEM

            Dim x0, y0, x, y, spesPar As Double

            spesPar = parete.Spessore / mille

            Dim distanzaCassonetto As Double = matCass.Spessore / mille

            Dim poligono As PonteTermicoFEM_Poligono, spessore As Double

            Dim _Min As Double = Double.MaxValue

            Dim _Max As Double = Double.MinValue

            'Impostazioni grafiche
            Dim S_L As Double = 0
            Dim S_H As Double = 0

            Dim i1, i2 As Integer

            ' Definisco le dimensioni del ponte
            If L = 0 Then L = 3 * spesPar
            ' A zero length defaults to three wall thicknesses, then anything under 1 m is raised
            ' to 1. Example: 0.3 m wall gives 0.9, which becomes 1.
            If L < 1 Then L = 1

            ' Mi imposto in A(0,L)
            x0 = 0
            y0 = L

            ' Aggiungo i poligoni alla radice
            For i1 = parete.Materiali.Count - 1 To 0 Step -1

                ' Ventilated air gaps get no polygon and do not advance x0, so the remaining
                ' layers stay contiguous.
                If parete.Materiali(i1).Tipo = E_TIPO_MATERIALE.CAMERA_VENTILATA Then Continue For

                ' Prendo il poligono dal materiale
                poligono = New PonteTermicoFEM_Poligono
                spessore = parete.Materiali(i1).Spessore / mille

                ' Imposto i punti costituendi il poligono
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0, "A"))
                x0 += spessore
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0, "B"))
                y0 -= L
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0, "C"))
                x0 -= spessore
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0, "D"))

                ' After drawing A-B-C-D, x0 ends on the layer's right edge and y0 returns to L, so
                ' the next layer starts beside this one.
                x0 += spessore
                y0 += L

                ' Imposto le altre caratteristiche
                poligono.Nome = parete.Nome
                poligono.Materiale = parete.Materiali(i1).Clone
                poligono.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

                ' Aggiungo il poligono
                ponte.Poligoni.Add(poligono)

                ' Setto il dx minimo e massimo
                If spessore > 0.01 Then _Min = Math.Min(_Min, spessore)
                _Max = Math.Max(_Max, spessore)

            Next

            ' Effettuo una verifica sull'uso degli intonaci. Il dialogo precedente ha consentito una scelta semplificata
            ' degli intonaci all'interno dei materiali della parete nella struttura. Se presente un solo intonaco in parete eseguo
            ' un dimensionamento automatico in base alla presenza dei laterizi. Posizionerò l'intonaco tra la parete e l'eventuale
            ' isolante, se quest'ultimo è di spessore superiore a 1 cm. 
            Dim intonaco As Materiale = GetIntonaco(parete)

            ' Back to (0, L), since the layer loop left x0 at spesPar. Plaster, insulation and
            ' sill are stacked as full-width strips above y = L.
            x0 = 0
            y0 = L

            ' Se c'è un solo intonaco nella parete (supportato da riscontro gui), lo dimensiono proporzionalmente ai laterizi
            ' e calcolo dinamicamente la sua collocazione se questa non è quella nominale possibile.
            If intonaco IsNot Nothing Then

                ' Prendo il poligono dal materiale
                poligono = New PonteTermicoFEM_Poligono
                spessore = intonaco.Spessore / mille

                ' Imposto i punti costituendi il poligono
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0, "A"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0 + spesPar, y0, "B"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0 + spesPar, y0 + spessore, "C"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0 + spessore, "D"))

                ' Imposto le altre caratteristiche
                poligono.Nome = parete.Nome
                poligono.Materiale = intonaco.Clone
                poligono.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

                ' Aggiungo il poligono
                ponte.Poligoni.Add(poligono)

                ' Setto il dx minimo e massimo
                If spessore > 0.01 Then _Min = Math.Min(_Min, spessore)
                _Max = Math.Max(_Max, spessore)

                ' S_L collects the height of the strips above L and is used for the ends of the
                ' measuring lines.
                S_L += spessore
                y0 += spessore

            End If

            If matIsolante IsNot Nothing Then

                ' Prendo il poligono dal materiale
                poligono = New PonteTermicoFEM_Poligono
                spessore = matIsolante.Spessore / mille

                ' Imposto i punti costituendi il poligono
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0, "A"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0 + spesPar, y0, "B"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0 + spesPar, y0 + spessore, "C"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0 + spessore, "D"))

                ' Imposto le altre caratteristiche
                poligono.Nome = "Isolamento"
                poligono.Materiale = matIsolante.Clone
                poligono.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

                ' Aggiungo il poligono
                ponte.Poligoni.Add(poligono)

                ' Setto il dx minimo e massimo
                If spessore > 0.01 Then _Min = Math.Min(_Min, spessore)
                _Max = Math.Max(_Max, spessore)

                S_L += spessore
                y0 += spessore

            End If

            If matSoglia IsNot Nothing Then

                ' The sill strip always starts at x = 0.
                x0 = 0

                ' Prendo il poligono dal materiale
                poligono = New PonteTermicoFEM_Poligono
                spessore = matSoglia.Spessore / mille

                ' Imposto i punti costituendi il poligono
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0, "A"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0 + spesPar, y0, "B"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0 + spesPar, y0 + spessore, "C"))
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0 + spessore, "D"))

                ' Imposto le altre caratteristiche
                poligono.Nome = "Soglia"
                poligono.Materiale = matSoglia.Clone
                poligono.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

                ' Aggiungo il poligono
                ponte.Poligoni.Add(poligono)

                ' Setto il dx minimo e massimo
                If spessore > 0.01 Then _Min = Math.Min(_Min, spessore)
                _Max = Math.Max(_Max, spessore)

                S_L += spessore
                ' With the frame set into the sill, y0 does not advance, so the frame is drawn
                ' over the sill. RisolviSovrapposizioni below then separates the two.
                If Not bucaSoglia Then y0 += spessore

            End If

            poligono = New PonteTermicoFEM_Poligono

            ' Adesso devo posizionare telaio e taglio termico
            spessore = HTel

            ' Position 0 sets the frame at x = 0, 1 sets it flush with x = spesPar, and 2 centres
            ' it. Any other value leaves x0 at 0. Example: spesPar 0.3, LTel 0.08 gives 0.22 for
            ' position 1 and 0.11 for position 2.
            Select Case posizioneTelaio
                ' Definisco la x dopo che aggiungo il materiale che ci sta sicuramente
                Case 0 : x0 = 0
                Case 1 : x0 = spesPar - LTel
                Case 2 : x0 = spesPar / 2 - LTel / 2
            End Select

            ' Definisco se sono in presenza di un telaio scomposto.
            Dim x_Taglio As Double = matTaglio.Spessore / mille
            ' The frame is split only when the break is thicker than zero and narrower than the
            ' frame. Example: LTel 0.08 and a 0.02 break give 0.03 of frame, then the break at x0
            ' + 0.03, then 0.03 of frame.
            Dim telaioScomposto As Boolean = (x_Taglio > 0 AndAlso x_Taglio < LTel)

            ' Imposto i punti costituendi il poligono
            poligono.Nome = "Telaio"
            poligono.Materiale = matTelaio.Clone
            poligono.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

            If telaioScomposto Then

                ' Posizionato nella parte esterna
                poligono.AggiungiRettangolo(x0, y0, (LTel - x_Taglio) / 2, HTel)

                ' Aggiungo il poligono
                ponte.Poligoni.Add(poligono)

                ' Adesso posiziono il taglio termico
                poligono = New PonteTermicoFEM_Poligono("Taglio termico", matTaglio.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                poligono.AggiungiRettangolo(x0 + (LTel - x_Taglio) / 2, y0, x_Taglio, HTel)

                ' Aggiungo il poligono
                ponte.Poligoni.Add(poligono)

                ' Adesso ricreo il poligono per continuare con lo schema
                poligono = New PonteTermicoFEM_Poligono("Telaio", matTelaio.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                poligono.AggiungiRettangolo(x0 + (LTel - x_Taglio) / 2 + x_Taglio, y0, (LTel - x_Taglio) / 2, HTel)

            Else

                ' Telaio unico senza scomposizione
                poligono.AggiungiRettangolo(x0, y0, LTel, HTel)

            End If

            ' Keeps the frame's lower-left corner. x0 and y0 move on with the glazing, while the
            ' box and the frame measuring lines need this corner.
            x = x0
            y = y0

            ' Aggiungo il poligono
            ponte.Poligoni.Add(poligono)

            ' Setto il dx minimo e massimo
            If spessore > 0.01 Then _Min = Math.Min(_Min, spessore)
            _Max = Math.Max(_Max, spessore)

            y0 += spessore

            ' Se il telaio è posizionato in buca nella soglia, effettuo un effettivo taglio ad imbraga.
            If bucaSoglia Then RisolviSovrapposizioni(ponte)

            ' Start vetri
            Dim SpesVetro As Double = 2 * vetro.Spessore / mille

            ' Centres the glazing in the frame: half the frame width minus half the glazing
            ' thickness (dividing by 2000 is mm to m, halved). Example: LTel 0.08 and 24 mm
            ' glazing give 0.04 - 0.012 = 0.028.
            x0 += LTel / 2 - vetro.Spessore / 2000

            ' Aggiungo i poligoni alla radice
            For i2 = vetro.Materiali.Count - 1 To 0 Step -1

                If vetro.Materiali(i2).Tipo = E_TIPO_MATERIALE.CAMERA_VENTILATA Then Continue For

                ' Prendo il poligono dal materiale
                poligono = New PonteTermicoFEM_Poligono
                spessore = vetro.Materiali(i2).Spessore / mille

                ' Imposto i punti costituendi il poligono
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0, "A"))
                x0 += spessore
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0, "B"))
                y0 += SpesVetro
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0, "C"))
                x0 -= spessore
                poligono.Punti.Add(New PonteTermicoFEM_Punto(x0, y0, "D"))

                x0 += spessore
                y0 -= SpesVetro

                ' Imposto le altre caratteristiche
                poligono.Nome = vetro.Nome
                poligono.Materiale = vetro.Materiali(i2).Clone
                poligono.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD

                ' Aggiungo il poligono
                ponte.Poligoni.Add(poligono)

                ' Setto il dx minimo e massimo
                If spessore > 0.01 Then _Min = Math.Min(_Min, spessore)
                _Max = Math.Max(_Max, spessore)

            Next

            ' Start definizione cassonetto
            Dim polAriaCass = New PonteTermicoFEM_Poligono("Aria cassonetto", aria.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            ' The box air hangs below the frame's lower edge y, against the x = spesPar face,
            ' LCass wide and HCass high.
            polAriaCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar, y))
            polAriaCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar - LCass, y))
            polAriaCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar - LCass, y - HCass))
            polAriaCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar, y - HCass))
            ' Each piece is inserted at index 0 and then resolved against every polygon it
            ' overlaps. The order air, box walls, box insulation is what lets the later pieces cut
            ' into the air already placed.
            ponte = IntroduciElementoSopra(ponte, polAriaCass)

            ' Inserisco prima la parte di cassonetto che sovrascrive l'aria. Tutto l'insieme Laterizi+Isolante
            Dim polCass = New PonteTermicoFEM_Poligono("Cassonetto", matCass.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            polCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar, y))
            polCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar - LCass, y))
            polCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar - LCass, y - distanzaCassonetto))
            polCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar, y - distanzaCassonetto))
            ponte = IntroduciElementoSopra(ponte, polCass)

            polCass = New PonteTermicoFEM_Poligono("Cassonetto", matCass.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            polCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar, y - HCass))
            polCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar - LCass, y - HCass))
            polCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar - LCass, y - HCass + distanzaCassonetto))
            polCass.Punti.Add(New PonteTermicoFEM_Punto(spesPar, y - HCass + distanzaCassonetto))
            ponte = IntroduciElementoSopra(ponte, polCass)

            polCass = New PonteTermicoFEM_Poligono("Cassonetto", matCass.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            ' Side wall between the top and bottom box walls, with height HCass - 2 *
            ' distanzaCassonetto. Example: HCass 0.3, wall 0.03 gives 0.24, passed as negative to
            ' go downward from y - distanzaCassonetto.
            polCass.AggiungiRettangolo(spesPar - LCass, y - distanzaCassonetto, distanzaCassonetto, -(HCass - 2 * distanzaCassonetto))
            ponte = IntroduciElementoSopra(ponte, polCass)

            polCass = New PonteTermicoFEM_Poligono("Cassonetto", matCass.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
            polCass.AggiungiRettangolo(spesPar - distanzaCassonetto, y - distanzaCassonetto, distanzaCassonetto, -(HCass - 2 * distanzaCassonetto))
            ponte = IntroduciElementoSopra(ponte, polCass)

            ' Inserisco in subordine gli isolanti dietro le pareti del cassonetto
            ' Isolanti
            If isolanteCass IsNot Nothing Then

                Dim spessoreIsolante = isolanteCass.Spessore / mille
                Dim _X As Double
                Dim _Y As Double
                Dim _L As Double

                ' Primo poligono sott'aria
                _X = spesPar - distanzaCassonetto
                _Y = y - distanzaCassonetto
                ' Inner width between the two side walls of the box.
                _L = LCass - 2 * distanzaCassonetto

                poligono = New PonteTermicoFEM_Poligono("Isolamento cassonetto", isolanteCass.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                poligono.AggiungiRettangolo(_X, _Y, -_L, -spessoreIsolante)
                ponte = IntroduciElementoSopra(ponte, poligono)

                ' Secondo poligono sotto l'aria
                poligono = New PonteTermicoFEM_Poligono("Isolamento cassonetto", isolanteCass.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                poligono.AggiungiRettangolo(_X, y - HCass + distanzaCassonetto, -_L, spessoreIsolante)
                ponte = IntroduciElementoSopra(ponte, poligono)

                ' Inner height left for the side linings after both walls and both linings.
                ' Example: HCass 0.3, wall 0.03, lining 0.02 gives 0.2.
                Dim _H = HCass - 2 * distanzaCassonetto - 2 * spessoreIsolante

                poligono = New PonteTermicoFEM_Poligono("Isolamento cassonetto", isolanteCass.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                poligono.AggiungiRettangolo(_X, _Y - spessoreIsolante, -spessoreIsolante, -_H)
                ponte = IntroduciElementoSopra(ponte, poligono)

                ' Primo poligono sott'aria
                _X = spesPar - LCass + distanzaCassonetto

                poligono = New PonteTermicoFEM_Poligono("Isolamento cassonetto", isolanteCass.Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
                poligono.AggiungiRettangolo(_X, _Y - spessoreIsolante, spessoreIsolante, -_H)
                ponte = IntroduciElementoSopra(ponte, poligono)

            End If
            ' Definizione della frattura in piano geometrico

            Dim xFratturaMisura As Double = L / 10

            Dim segmento As New PonteTermicoFEM_SegmentoDiMisura
            segmento.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, L + S_L, "F"))
            segmento.PuntoA = New PonteTermicoFEM_Punto(-xFratturaMisura, L / 4, "P1")
            segmento.PuntoB = New PonteTermicoFEM_Punto(spesPar + xFratturaMisura, L / 4, "P2")

            ponte.SegmentiDiMisura.Add(segmento)

            ' Linea di misura interna
            segmento = New PonteTermicoFEM_SegmentoDiMisura
            segmento.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(spesPar, 0, "B"))
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(spesPar, L + S_L, "C"))
            segmento.PuntoA = New PonteTermicoFEM_Punto(-xFratturaMisura, L / 4, "P1")
            segmento.PuntoB = New PonteTermicoFEM_Punto(spesPar + xFratturaMisura, L / 4, "P2")

            ponte.SegmentiDiMisura.Add(segmento)

            ' Linea di misura secondaria esterna telaio
            segmento = New PonteTermicoFEM_SegmentoDiMisura
            segmento.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(x, y, "B"))
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(x, y + HTel, "C"))
            segmento.PuntoA = New PonteTermicoFEM_Punto(x - xFratturaMisura, y + HTel / 2, "P1")
            segmento.PuntoB = New PonteTermicoFEM_Punto(x + LTel + xFratturaMisura, y + HTel / 2, "P2")
            segmento.Secondario = True
            ponte.SegmentiDiMisura.Add(segmento)

            ' Linea di misura secondaria interna telaio
            segmento = New PonteTermicoFEM_SegmentoDiMisura
            segmento.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(x + LTel, y, "B"))
            segmento.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(x + LTel, y + HTel, "C"))
            segmento.PuntoA = New PonteTermicoFEM_Punto(x - xFratturaMisura, y + HTel / 2, "P1")
            segmento.PuntoB = New PonteTermicoFEM_Punto(x + LTel + xFratturaMisura, y + HTel / 2, "P2")
            segmento.Secondario = True
            ponte.SegmentiDiMisura.Add(segmento)

            ' Sinistra
            Dim cnt As New PonteTermicoFEM_CondizioneAlContorno
            cnt.Temperatura = Test
            cnt.RSuperficiale = 0.04
            cnt.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            cnt.Posizione = E_POSIZIONE.Esterno
            cnt.PuntoA = New PonteTermicoFEM_Punto(0, 0, "A")
            cnt.PuntoB = New PonteTermicoFEM_Punto(0, L, "F")
            ponte.CondizioniAlContorno.Add(cnt)

            ' Ripongo la Y
            y0 = L

            If intonaco IsNot Nothing Then
                ' Sinistra
                cnt = New PonteTermicoFEM_CondizioneAlContorno
                cnt.Temperatura = Test
                cnt.RSuperficiale = 0.04
                cnt.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
                cnt.Posizione = E_POSIZIONE.Esterno
                cnt.PuntoA = New PonteTermicoFEM_Punto(0, y0, "A")
                cnt.PuntoB = New PonteTermicoFEM_Punto(0, y0 + intonaco.Spessore / mille, "F")
                ponte.CondizioniAlContorno.Add(cnt)
                y0 += intonaco.Spessore / mille
            End If

            If matIsolante IsNot Nothing Then
                ' Sinistra
                cnt = New PonteTermicoFEM_CondizioneAlContorno
                cnt.Temperatura = Test
                cnt.RSuperficiale = 0.04
                cnt.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
                cnt.Posizione = E_POSIZIONE.Esterno
                cnt.PuntoA = New PonteTermicoFEM_Punto(0, y0, "A")
                cnt.PuntoB = New PonteTermicoFEM_Punto(0, y0 + matIsolante.Spessore / mille, "F")
                ponte.CondizioniAlContorno.Add(cnt)
                y0 += matIsolante.Spessore / mille
            End If

            If matSoglia IsNot Nothing Then
                ' Sinistra
                cnt = New PonteTermicoFEM_CondizioneAlContorno
                cnt.Temperatura = Test
                cnt.RSuperficiale = 0.04
                cnt.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
                cnt.Posizione = E_POSIZIONE.Esterno
                cnt.PuntoA = New PonteTermicoFEM_Punto(0, y0, "A")
                cnt.PuntoB = New PonteTermicoFEM_Punto(0, y0 + matSoglia.Spessore / mille, "F")
                ponte.CondizioniAlContorno.Add(cnt)
                y0 += matSoglia.Spessore / mille
            End If

            ' Rimemorizzo gli indici di controllo per lo stop successivo
            Dim idxEsterni As Integer = ponte.CondizioniAlContorno.Count - 1

            Select Case posizioneTelaio
                ' Definisco la x dopo che aggiungo il materiale che ci sta sicuramente
                Case 0 : x0 = 0
                Case 1 : x0 = spesPar - LTel
                Case 2 : x0 = spesPar / 2 - LTel / 2
            End Select

            ' The frame face gets its own external condition only when the frame sits on top of
            ' the sill.
            If Not bucaSoglia Then

                ' Non espongo un serramento completo (tutto metallico). Inserisco una soglia sottostante il telaio
                cnt = New PonteTermicoFEM_CondizioneAlContorno
                cnt.Temperatura = Test
                cnt.RSuperficiale = 0.04
                cnt.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
                cnt.Posizione = E_POSIZIONE.Esterno
                cnt.PuntoA = New PonteTermicoFEM_Punto(x0, y0, "A")
                cnt.PuntoB = New PonteTermicoFEM_Punto(x0, y0 + HTel, "F")
                cnt.Vetro = True
                ponte.CondizioniAlContorno.Add(cnt)
                y0 += HTel

            End If

            ' Inserisco in superficie i vetri
            x0 += LTel / 2 - vetro.Spessore / 2000
            cnt = New PonteTermicoFEM_CondizioneAlContorno
            cnt.Temperatura = Test
            cnt.RSuperficiale = 0.04
            cnt.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
            cnt.Posizione = E_POSIZIONE.Esterno
            cnt.PuntoA = New PonteTermicoFEM_Punto(x0, y0, "A")
            cnt.PuntoB = New PonteTermicoFEM_Punto(x0, y0 + SpesVetro, "F")
            cnt.Vetro = True
            cnt.Telaio = True
            ponte.CondizioniAlContorno.Add(cnt)
            y0 += SpesVetro

            Dim lst_CNT As New List(Of PonteTermicoFEM_CondizioneAlContorno)

            ' Interne Aggiungo le condizioni interne
            ' Tutte meno che la parte di base dipende dalla tipologia di infisso posato. Per i vetri aggiungo una tripla condizione
            ' interna in sostituzione della condizione esterna per i vetri modificataN in camera di ripartizione delle dispersioni
            x0 = spesPar / 2

            ' This shift moves each mirrored frame and glazing condition onto the frame's other
            ' face, at the frame x plus LTel. Example: spesPar 0.3, LTel 0.08, position 1: the
            ' frame starts at 0.22 and mirrors to 0.08, and adding 0.22 gives 0.30.
            Select Case posizioneTelaio
                Case 0 : x = -(spesPar - LTel)
                Case 1 : x = spesPar - LTel
                Case 2 : x = 0
            End Select

            ' Aggiungo la controparte interna prima puntuale
            For i = 0 To ponte.CondizioniAlContorno.Count - 1

                cnt = ponte.CondizioniAlContorno(i).Clone

                cnt.Temperatura = Tint
                cnt.RSuperficiale = RsiOrizzontale
                cnt.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
                cnt.Posizione = E_POSIZIONE.Interno

                ' Per mantenere la direzione di lettura corretta effettuo uno specchiamento
                cnt.PuntoA.x = x0 + (x0 - cnt.PuntoA.x)
                cnt.PuntoB.x = x0 + (x0 - cnt.PuntoB.x)

                ' Only conditions after the wall and strip ones get the shift. Those are the frame
                ' and glazing conditions added after idxEsterni was taken.
                If i > idxEsterni Then

                    ' Agginto un shift per posizionare il telaio in interno
                    cnt.PuntoA.x += x
                    cnt.PuntoB.x += x

                End If

                lst_CNT.Add(cnt)

            Next

            ' Li aggiungo per non interferire nel ciclo tra cntI_P (condizioni interne prime puntuali) e tra cntI_I (condizioni interne prime interpunti)
            ponte.CondizioniAlContorno.AddRange(lst_CNT.ToArray)
            lst_CNT.Clear()

            ' Devo aggiungere le passivizzazioni nei punti intermedi
            Dim punt_I As PonteTermicoFEM_Punto
            Dim punt_F As PonteTermicoFEM_Punto

            ' Only consecutive conditions with the same Posizione are bridged. All external
            ' conditions come before all internal ones, so the external-to-internal boundary is
            ' skipped by the check below.
            For i = 0 To ponte.CondizioniAlContorno.Count - 2

                ' Inserisco le passivizzazioni nei punti intermedi solamente 
                If ponte.CondizioniAlContorno(i).Posizione <> ponte.CondizioniAlContorno(i + 1).Posizione Then Continue For

                punt_I = ponte.CondizioniAlContorno(i).PuntoB.Clone
                punt_F = ponte.CondizioniAlContorno(i + 1).PuntoA.Clone

                ' Verifiche preliminari dei punti di intersezione sovrapposti ed incrociati nelle condizioni al contorno. Provvedo ad eliminare il passaggio
                ' alle GPD i punti sovrapposti, che sono già in quota superficie per pregresso. In questa modalità riesco a diminuire le GPD.
                If Math.Abs(punt_F.x - punt_I.x) < 0.0001 And Math.Abs(punt_F.y - punt_I.y) < 0.0001 Then
                    Continue For
                End If

                cnt = ponte.CondizioniAlContorno(i).Clone

                ' Copio gli estremi dei punti tra due condizioni al contorno contigue di 
                ' posizionamento interno o esterno identiche - non considero quelle interne - 
                ' Quindi è collocato in una posizione esterna ed il ciclo for esclude i punti specificatamente interni.
                ' Non considero da questa analisi i punti appartenenti all'infisso, che sono gestiti in maniera specifica e personalizzata.
                cnt.PuntoA = punt_I
                cnt.PuntoB = punt_F
                ' A gap next to a frame condition is marked Vetro, like the frame and glazing
                ' conditions it joins.
                If ponte.CondizioniAlContorno(i).Telaio OrElse ponte.CondizioniAlContorno(i + 1).Telaio Then
                    ' Devo ricollegare il telaio in superficie nei contorni
                    cnt.Vetro = True
                End If
                lst_CNT.Add(cnt)

            Next

            ' Added after the loop so its indices stay on the list as it was before bridging.
            If lst_CNT.Count > 0 Then ponte.CondizioniAlContorno.AddRange(lst_CNT.ToArray)

            ' No thickness lowered _Min, so it falls back to spesPar / 20. Example: 0.3 m gives
            ' 0.015.
            If _Min = Double.MaxValue Then _Min = spesPar / ventiMetri

            ' With a single value for minimum and maximum, the minimum is cut tenfold.
            If _Min = _Max Then _Min /= 10

            ' Maximum triangle area is 2 * _Min². Example: _Min 0.015 gives 0.00045 m².
            ponte.AreaMaxMesh = _Min ^ 2 * 2

            ponte.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Parete_cassonetto
            ponte.Nome = "Parete con serramento"

            ' Assegno alla preconfigurazione la struttura principale
            ponte.IdStrutturaPrincipale = parete.Id

            ponte.DirezionePeso = E_DIREZIONE_PESO.Y

            ponte.Autore = Abilitazione.CodiceClienteStrong
            ponte.DataModifica = Now
            ' The grid side is three times L. Dx and DxPrimario are read in centimetres.
            ponte.Griglia.L = 2 * L * 1.5
            ponte.Griglia.H = ponte.Griglia.L
            ponte.Griglia.Dx = 10
            ponte.Griglia.DxPrimario = 100
            ponte.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri
            ponte.VerificaSuperficiale.ApplicaRsiDiversa = False
            NominaStrati(ponte, True)
            ColoraStrati(ponte)
            Call BaricentroPonte(ponte, x0, y0)
            ' Ripongo la simmetria
            SpecchiaPonteGenerico(ponte, x0, y0, x0 + 1, y0, False)
            Return ponte

        End Function

        ''' <summary>
        ''' Builds the base corner from Crea_AngoloInternoEsterno, then cuts in a pillar wrapped by
        ''' up to two L-shaped insulation layers. Any failing statement is skipped and execution
        ''' continues, so if nothing was assigned the result is Nothing.
        ''' </summary>
        Public Shared Function Crea_AngoloInternoConPilastroNew(ByVal interno As Boolean,
                                                                ByVal parete As TERMOLOG.Archivi.Elementi.Opaca,
                                                                ByVal LPil As Double,
                                                                ByVal HPil As Double,
                                                                ByVal matPil As TERMOLOG.Archivi.Elementi.Materiale,
                                                                ByVal matIso1 As TERMOLOG.Archivi.Elementi.Materiale,
                                                                ByVal matIso2 As TERMOLOG.Archivi.Elementi.Materiale,
                                                                ByVal isolatoEsterno As Boolean,
                                                                ByVal Liso1 As Double,
                                                                ByVal Liso2 As Double,
                                                                ByVal matInt As TERMOLOG.Archivi.Elementi.Materiale,
                                                                ByVal matEst As TERMOLOG.Archivi.Elementi.Materiale,
                                                                ByVal Test As Double,
                                                                ByVal Tint As Double) As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM

            On Error Resume Next

            Dim ponte As PonteTermicoFEM
            Dim ponteEV As PonteTermicoFEM
            ponteEV = Crea_AngoloInternoEsterno(interno, parete, Tint, Test)


            'se il pilastro è più piccolo della parete, lo disegno comunque anche se è completamente dentro la struttura
            Dim minX, minY, maxX, maxY As Double
            Dim yPil As Double
            ponteEV.getBoundingBox(minX, minY, maxX, maxY)

            Dim spes As Double

            spes = parete.Spessore / 1000
            Dim minXparetina As Double = minX + spes
            Dim maxYparetina As Double = maxY - spes


            'forzo l'orientamento
            If Not interno Then
                ' For an external corner the wall layers are reversed in place on the caller's
                ' object, and the inner and outer finishes are swapped.
                parete.Materiali.Reverse()
                Dim matTmp As TERMOLOG.Archivi.Elementi.Materiale
                matTmp = matEst.Clone
                matEst = matInt.Clone
                matInt = matTmp

            End If
            'converto tutte le combo da ml a m
            Liso1 = Liso1 / 1000
            Liso2 = Liso2 / 1000

            ' Start Trasformazione unità di misura
            Dim spesEst As Double = 0
            Dim spesInter As Double = 0
            Dim spesIso1 As Double = 0
            Dim spesIso2 As Double = 0
            Dim c_MatIso1 As String = String.Empty
            Dim c_MatIso2 As String = String.Empty

            If matEst IsNot Nothing AndAlso matEst.Spessore > 0F Then spesEst = matEst.Spessore / 1000
            If matInt IsNot Nothing AndAlso matInt.Spessore > 0F Then spesInter = matInt.Spessore / 1000

            ' Cardine dell'analisi con pareti isolate è che deve esistere solo l'isolamento attuato con il materiale nella combo
            ' 1, mentre nella combo 2 potrà non esserci. Può essere applicato sempre il primo isolamento, ma forse è meglio definire il 
            ' secondo materiale inserendo anch'esso in combo 1

            If matIso1 IsNot Nothing AndAlso matIso1.Spessore > 0F Then
                spesIso1 = matIso1.Spessore / 1000
                c_MatIso1 = matIso1.GUID
            End If

            If matIso2 IsNot Nothing AndAlso matIso2.Spessore > 0F Then
                spesIso2 = matIso2.Spessore / 1000
                c_MatIso2 = matIso2.GUID
            End If

            Dim poli As New PonteTermicoFEM_Poligono
            ' Trasformazione unità di misura
            Dim xPil, yPilS As Double

            ' Pillar corner inset from the outer edge by the outer finish plus both insulation
            ' thicknesses. Example: 20 + 60 + 0 mm gives 0.08 m.
            xPil = minX + spesEst + spesIso1 + spesIso2
            yPilS = maxY - spesEst - spesIso1 - spesIso2

            ' If the pillar would reach past the inner wall faces, the older builder is used
            ' instead.
            If xPil + LPil > minXparetina OrElse yPilS - HPil < maxYparetina Then
                ponte = Crea_AngoloInternoConPilastro(yPil, interno, parete, LPil, HPil, matPil, matIso1, matIso2, isolatoEsterno, Liso1, Liso2, matInt, matEst, Test, Tint)
                If Not interno Then parete.Materiali.Reverse()
                Return ponte
            End If

            'taglio la parete nella posizione della fine del pilastro

            'taglio la parete nella posizione dell'inizio del pilastro

            ponteEV.TagliaLungoUnSegmento(xPil, maxY, xPil, minY)
            ponteEV.TagliaLungoUnSegmento(xPil + LPil, maxY, xPil + LPil, minY)
            ponteEV.TagliaLungoUnSegmento(minX, yPilS, maxX, yPilS)
            ponteEV.TagliaLungoUnSegmento(minX, yPilS - HPil, maxX, yPilS - HPil)
            'devo inserire isolamento e calcestruzzo sopra parete nella posizione 0 dei poligoni
            poli.Punti.Add(New PonteTermicoFEM_Punto(xPil, yPilS, "A"))
            poli.Punti.Add(New PonteTermicoFEM_Punto(xPil + LPil, yPilS, "B"))
            poli.Punti.Add(New PonteTermicoFEM_Punto(xPil + LPil, yPilS - HPil, "C"))
            poli.Punti.Add(New PonteTermicoFEM_Punto(xPil, yPilS - HPil, "D"))
            poli.Materiale = matPil.Clone
            poli.Nome = "Pilastro"
            poli.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
            ' At index 0 the pillar is the element the overlap step resolves the rest against.
            ponteEV.Poligoni.Insert(0, poli)
            SemplificaPunti(ponteEV)
            ponte = IntroduciElementoSopra(ponteEV)

            'inserisco isolamento 2

            If spesIso2 > 0 Then


                poli = New PonteTermicoFEM_Poligono
                Dim ss As Double
                ss = spesIso2
                xPil -= ss
                yPilS += ss

                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil, yPilS, "A"))
                ' The strip runs Liso2 beyond the pillar edge along both arms, with thickness ss.
                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil + LPil + Liso2 + ss, yPilS, "B"))
                yPilS -= ss
                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil + LPil + Liso2 + ss, yPilS, "C"))
                xPil += ss
                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil, yPilS, "D"))
                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil, yPilS - HPil - Liso2, "E"))
                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil - ss, yPilS - HPil - Liso2, "F"))
                poli.Materiale = matIso2.Clone
                poli.Nome = "Isolamento pilastro"
                poli.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                ponte.Poligoni.Insert(0, poli)
                ' Moves the corner to this layer's outer corner, so insulation 1 wraps outside
                ' insulation 2.
                xPil = poli.Punti(0).x
                yPilS = poli.Punti(0).y
                ponte = IntroduciElementoSopra(ponte)
            End If


            If spesIso1 > 0 Then
                'devo inserire isolamento e calcestruzzo sopra parete nella posizione 0 dei poligoni
                poli = New PonteTermicoFEM_Poligono
                Dim ss As Double
                ss = spesIso1
                xPil -= ss
                yPilS += ss

                ' Extra cuts at the ends of the insulation 1 arms.
                ponteEV.TagliaLungoUnSegmento(xPil + LPil + Liso1 + ss, maxY, xPil + LPil + Liso1 + ss, minY)
                ponteEV.TagliaLungoUnSegmento(minX, yPilS - HPil - Liso1 - ss, maxX, yPilS - HPil - Liso1 - ss)
                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil, yPilS, "A"))
                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil + LPil + Liso1 + ss, yPilS, "B"))
                yPilS -= ss
                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil + LPil + Liso1 + ss, yPilS, "C")) 'aggiunto piu' del matiso1 
                xPil += ss
                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil, yPilS, "D"))
                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil, yPilS - HPil - Liso1, "E")) 'aggiunto piu' del matiso1
                poli.Punti.Add(New PonteTermicoFEM_Punto(xPil - ss, yPilS - HPil - Liso1, "F"))
                poli.Materiale = matIso1.Clone
                poli.Nome = "Isolamento pilastro"
                poli.Origine = PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD
                ponte.Poligoni.Insert(0, poli)
                SemplificaPunti(ponte)
                xPil = poli.Punti(0).x
                yPilS = poli.Punti(0).y
                ponte = IntroduciElementoSopra(ponte)

            End If
            'campio pareti

            If Not interno Then
                ' Restores the layer order reversed at the start.
                parete.Materiali.Reverse()
            End If

            Crea_AngoloInternoConPilastroNew = ponte

        End Function

        ''' <summary>
        ''' Simplifies points, then resolves every polygon overlapping the one at index 0 against
        ''' it. Any failing statement is skipped.
        ''' </summary>
        Private Shared Function IntroduciElementoSopra(ByVal ponte As PonteTermicoFEM) As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM

            On Error Resume Next

            ' Effettuo la bonifica dei poligoni per velocizzare la geometria
            SemplificaPunti(ponte)

            ' Analizzo la sovrapposizione dei poligoni e lancio la procedura di risoluzione sulla arrichita "Riorganizzata"
            Dim elemSov As List(Of String) = PoligoniSovrapposti(ponte, 0)
            Dim i As Integer
            Dim j As Integer

            ' Iniziando dal primo sovrapposto verifico poi tutti gli altri
            For i = 0 To elemSov.Count - 1
                For j = 0 To ponte.Poligoni.Count - 1
                    ' The match is by GUID rather than by index, because resolving an overlap can
                    ' change the list order.
                    If elemSov(i) <> ponte.Poligoni(j).GUID Then Continue For
                    RisolviSovrapposizioneDuePoligoni(ponte, 0, j)
                    Exit For
                Next
            Next

            Return ponte
        End Function

        Private Shared Function EliminaPoligoni(ByVal ponte As PonteTermicoFEM,
                                                ByVal guid As String) As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM

            On Error Resume Next

            ' Polygons are collected first and removed afterwards, so removals do not shift the
            ' index loop. Every polygon with that GUID is removed.
            Dim elemDaEliminare As New List(Of PonteTermicoFEM_Poligono)
            Dim i As Integer
            For i = 0 To ponte.Poligoni.Count - 1
                If guid <> ponte.Poligoni(i).GUID Then Continue For
                elemDaEliminare.Add(ponte.Poligoni(i))
            Next
            If elemDaEliminare.Count > 0 Then
                For i = 0 To elemDaEliminare.Count - 1
                    ponte.Poligoni.Remove(elemDaEliminare(i))
                Next
            End If
            Return ponte
        End Function

        Private Shared Function IntroduciElementoSopra(ByVal ponte As PonteTermicoFEM,
                                                       ByVal poligono As PonteTermicoFEM_Poligono) As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM

            On Error Resume Next

            ' Index 0 is the slot the overlap step treats as the new element.
            ponte.Poligoni.Insert(0, poligono)

            Return IntroduciElementoSopra(ponte)

        End Function


    End Class


End Namespace
