' Builds two-dimensional finite-element thermal-bridge models from opaque building elements by
' turning each material layer into a rectangular polygon. AggiungiStruttura places one element
' into an existing model at a given origin and angle. It takes one path for floors, roofs and
' ceilings and another for every other type. Crea_PareteConParete builds a complete junction
' between an outer wall and an inner wall that meets it. It adds layer polygons, measurement
' segments, boundary temperatures, dimension lines, mesh size and grid settings, then centres the
' model and names and colours its layers. Both clear their elements with PulisciStruttura first
' and divide layer thicknesses by mille before using them as coordinates.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici.ConvertiHelper

Namespace Global.TERMOLOG.Archivi.PontiTermici
	Partial Public Class PonteTermicoFEMHelper

    ''' <summary>
    ''' The three outer surface resistances share one value; in this file only the horizontal one is
    ''' used, on the outer face of the junction model.
    ''' </summary>
    Public Const RSeAscendente As Double = 0.04
    Public Const RSeOrizzontale As Double = 0.04
    Public Const RSeDiscendente As Double = 0.04

    ''' <summary>
    ''' Multiplier for default lengths: a length passed as 0 becomes this many times the element
    ''' thickness, so a thickness of 0.30 gives 0.90.
    ''' </summary>
    Const cMoltLung As Double = 3

    Private Const _nomeFlussoHTZnr As String = "Temperatura zona non riscaldata: direzione orizzontale del flusso"
    Private Const _nomeFlussoVTest As String = "Temperatura esterna: direzione verticale del flusso"
    Private Const _nomeFlussoVTestAsc As String = "Temperatura esterna: direzione ascendente del flusso"
    Private Const _nomeFlussoVTint As String = "Temperatura interna: direzione verticale del flusso"
    Private Const _nomeFlussoVTintAsc As String = "Temperatura interna: direzione ascendente del flusso"
    Private Const _nomeFlussoVTintDisc As String = "Temperatura interna: direzione discendente del flusso"
    Private Const _nomeFlussoVZnr As String = "Temperatura interna: direzione verticale del flusso"
    Private Const _nomeFlussoVZnrAsc As String = "Temperatura interna: direzione ascendente del flusso"
    Private Const _nomeFlussoVZnrDisc As String = "Temperatura interna: direzione discendente del flusso"

    Private Const _nomeFlussoVTerrenoAsc As String = "Temperatura terreno: direzione ascendente del flusso"

    ''' <summary>
    ''' Alias of cMoltLung, used by both builders for their default lengths.
    ''' </summary>
    Private Const treMetri As Double = cMoltLung

    ''' <summary>
    ''' Adds one opaque element to Ponte starting at (Ox, Oy), rotated by angolo degrees; L is the
    ''' length along the element. With On Error Resume Next, a failing statement is skipped and
    ''' execution continues with the next one. The function returns Nothing in every case, so
    ''' callers see its effect only through Ponte.
    ''' </summary>
    Public Shared Function AggiungiStruttura(ByRef Ponte As PonteTermicoFEM, Ox As Double, Oy As Double, L As Double, opaca As Archivi.Elementi.Opaca, angolo As Double, rettangolare As Boolean)
      On Error Resume Next

            Dim x As Double
            Dim y As Double

      Dim pg As New List(Of Archivi.PontiTermici.PonteTermicoFEM_Poligono)

      PulisciStruttura(opaca, True)

            Dim s As Double = opaca.Spessore / mille

            If L = 0 Then L = treMetri * s

            ' Degrees-to-radians factor (π/180); ca and sa hold the cosine and sine of the
            ' caller's angle, so 90 gives ca ≈ 0 and sa = 1.
            Dim radG As Double = 0.017453292519943295

            'angolare
            x = Ox
            y = Oy

            'punti per rappresentare il poligono come muri successivi di spessore s partendo da 0,0
            'Si aggiungono i blocchi di soletta su guaina e lecapera rispetto alla coordinata iniziale 
            '(coordinate nell'unita' pontitermici testfemprogetto)

            Dim ca = Math.Cos(angolo * radG)
            Dim sa = Math.Sin(angolo * radG)

      ' Roofs, floors and ceilings are laid flat: the recess spans L along x and the thickness
      ' downward (-s). Every other type gets the angle turned by 90 degrees and the recess
      ' dimensions swapped to s by L.
      If opaca.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.COPERTURA OrElse opaca.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO OrElse opaca.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.SOFFITTO Then
        Inserisci_Scasso(Ponte, x, y, L, -s, angolo)
        Inserisci_Solaio(Ponte, opaca, x, y, L, ca, sa, 0, 0, 0)
      Else

        'nella direzione della inclinazione occorre ruotare
        angolo -= 90
        Inserisci_Scasso(Ponte, x, y, s, L, angolo)
        Inserisci_Parete(Ponte, opaca, x, y, L, ca, sa, 0, 0, angolo)

      End If

            Return Nothing
    End Function

  ''' <summary>
  ''' Builds a model of an outer wall crossed by an inner wall. The outer wall runs down the y axis
  ''' from y = 0 in three bands: an upper run of lunPareteEsterna, a junction band as tall as the
  ''' inner wall thickness sI, and a lower run of lunPareteEsterna. Its layers sit side by side
  ''' along x from 0 to sE. The inner wall leaves the x = sE face inside the junction band and
  ''' extends lunPareteInterna along x. VersoZNR and doveZNR choose which room, if any, faces an
  ''' unheated zone at Tznr.
  ''' </summary>
  Public Shared Function Crea_PareteConParete(lunPareteEsterna As Double, lunPareteInterna As Double,
                                                         pareteEsterna As Archivi.Elementi.Opaca, pareteInterna As Archivi.Elementi.Opaca,
                                                        Tint As Double, Test As Double, Tznr As Double, VersoZNR As Boolean, doveZNR As Integer) As PonteTermicoFEM

    Dim pf As New PonteTermicoFEM
        Dim SegMis As PonteTermicoFEM_SegmentoDiMisura
        Dim ConAlCo As PonteTermicoFEM_CondizioneAlContorno

        'svuota la struttura
        PulisciStruttura(pareteEsterna, True)
        PulisciStruttura(pareteInterna, True)

        ' smaxEst starts at Double.MaxValue so the first layer over 1 cm replaces it; it keeps
        ' that value when no layer qualifies, which the mesh step near the end detects.
        Dim s As Double, smaxEst As Double = Double.MaxValue
        Dim slatEst As Double
    Dim sE As Double = pareteEsterna.Spessore / mille
    Dim sI As Double = pareteInterna.Spessore / mille

    ' Lengths of 0 default to treMetri thicknesses of their own wall before rounding.
    If lunPareteEsterna = 0 Then lunPareteEsterna = treMetri * sE
    If lunPareteInterna = 0 Then lunPareteInterna = treMetri * sI

    ' Lengths under 1 are raised to 1; longer ones are snapped to a whole number of RsiAscendente
    ' steps through CInt(0.5 + L/step), so a length of 2.3 steps gives CInt(2.8) = 3 steps.
    If lunPareteEsterna < 1 Then
      lunPareteEsterna = 1
    Else
      lunPareteEsterna = RsiAscendente * CInt(0.5 + lunPareteEsterna / RsiAscendente)
    End If
    If lunPareteInterna < 1 Then
      lunPareteInterna = 1
    Else
      lunPareteInterna = RsiAscendente * CInt(0.5 + lunPareteInterna / RsiAscendente)
    End If

    Dim poli As Archivi.PontiTermici.PonteTermicoFEM_Poligono

    Dim x As Double = 0
    Dim y As Double = 0

    Dim i As Integer
    Dim sg As Double


    'pareteEsterna Materiali già in ordine di posa
    For i = pareteEsterna.Materiali.Count - 1 To 0 Step -1
      poli = New PonteTermicoFEM_Poligono(pareteEsterna.Nome, pareteEsterna.Materiali(i).Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
      s = pareteEsterna.Materiali(i).Spessore / mille
      poli.AggiungiRettangolo(x, y, s, -lunPareteEsterna)
      x += s
      pf.Poligoni.Add(poli)
      ' smaxEst only takes layers thicker than 1 cm. slatEst tracks the thickest layer of either
      ' wall.
      If s > 0.01 Then smaxEst = Math.Min(smaxEst, s)
      slatEst = Math.Max(slatEst, s)
    Next
    'x è pari allo spessore della parete

    x = 0
    ' Junction band, sI tall. If material 0 is adjacent air it gets no polygon here and its
    ' thickness is kept in sg, leaving a gap against x = sE for the inner wall to fill; otherwise
    ' sg stays 0.
    y -= lunPareteEsterna
      For i = pareteEsterna.Materiali.Count - 1 To 0 Step -1
        poli = New PonteTermicoFEM_Poligono(pareteEsterna.Nome, pareteEsterna.Materiali(i).Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
        s = pareteEsterna.Materiali(i).Spessore / mille
        If i = 0 AndAlso pareteEsterna.Materiali(0).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.ARIA_ADIACENTE Then
          sg = s
        Else
          poli.AggiungiRettangolo(x, y, s, -sI)
          x += s
          pf.Poligoni.Add(poli)
        End If
      Next


      ' Lower band, as long as the upper one, so the outer wall spans 2·lunPareteEsterna + sI in
      ' all. Adjacent-air layers at any index are skipped here without advancing x.
      x = 0
      y -= sI
      For i = pareteEsterna.Materiali.Count - 1 To 0 Step -1
        If pareteEsterna.Materiali(i).Tipo = Archivi.Elementi.Materiale.E_TIPO_MATERIALE.ARIA_ADIACENTE Then Continue For
        poli = New PonteTermicoFEM_Poligono(pareteEsterna.Nome, pareteEsterna.Materiali(i).Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
        s = pareteEsterna.Materiali(i).Spessore / mille
        poli.AggiungiRettangolo(x, y, s, -lunPareteEsterna)
        x += s
        pf.Poligoni.Add(poli)
      Next


      'pareteInterna Materiali già in ordine di posa
      x = sE - sg
      y += sI
      For i = pareteInterna.Materiali.Count - 1 To 0 Step -1
        poli = New PonteTermicoFEM_Poligono(pareteInterna.Nome, pareteInterna.Materiali(i).Clone, PonteTermicoFEM_Poligono.E_ORIGINE_POLIGONO.WIZARD)
        s = pareteInterna.Materiali(i).Spessore / mille
        poli.AggiungiRettangolo(x, y, lunPareteInterna + sg, -s)
        y -= s
        pf.Poligoni.Add(poli)
        If s > 0.01 Then smaxEst = Math.Min(smaxEst, s)
        slatEst = Math.Max(slatEst, s)
      Next

      'VERIFICA 
      'siamo senza isolamento (per ora)
      'sono Nd quelli dell'interno zona non riscaldata

      If VersoZNR Then
        If doveZNR = 0 Then

          SegMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteEsterna, "A"))
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteEsterna - lunPareteEsterna - sI, "B"))
          SegMis.CreaPuntiMisuraU(sI + lunPareteEsterna / 2, sE, 0.2)
          pf.SegmentiDiMisura.Add(SegMis)

          SegMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Znr)
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteEsterna - sI, "A"))
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(sE + lunPareteInterna, -lunPareteEsterna - sI, "B"))
          SegMis.CreaPuntiMisuraU(sE + lunPareteInterna / 2, sI, 0.2)
          pf.SegmentiDiMisura.Add(SegMis)

          SegMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteEsterna - sI, "A"))
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteEsterna - lunPareteEsterna - sI, "B"))
          SegMis.CreaPuntiMisuraU(lunPareteEsterna / 2, sE, 0.2)
          pf.SegmentiDiMisura.Add(SegMis)

          SegMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Znr)
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(sE, -lunPareteEsterna - sI, "A"))
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(sE + lunPareteInterna, -lunPareteEsterna - sI, "B"))
          SegMis.CreaPuntiMisuraU(lunPareteInterna / 2, sI, 0.2)
          pf.SegmentiDiMisura.Add(SegMis)

        Else

          SegMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteEsterna - sI, "B"))
          SegMis.CreaPuntiMisuraU(lunPareteEsterna / 2, sE, 0.2)
          pf.SegmentiDiMisura.Add(SegMis)

          SegMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Znr)
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteEsterna, "A"))
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(sE + lunPareteInterna, -lunPareteEsterna, "B"))
          SegMis.CreaPuntiMisuraU(sE + lunPareteInterna / 2, -sI, 0.2)
          pf.SegmentiDiMisura.Add(SegMis)

          SegMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteEsterna, "B"))
          SegMis.CreaPuntiMisuraU(lunPareteEsterna / 2, sE, 0.2)
          pf.SegmentiDiMisura.Add(SegMis)

          SegMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Znr)
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(sE, -lunPareteEsterna, "A"))
          SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(sE + lunPareteInterna, -lunPareteEsterna, "B"))
          SegMis.CreaPuntiMisuraU(lunPareteInterna / 2, -sI, 0.2)
          pf.SegmentiDiMisura.Add(SegMis)

        End If

      Else

        SegMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.ESTERNO, E_POSIZIONE.Interno)
        SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
        SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -lunPareteEsterna - lunPareteEsterna - sI, "B"))
        SegMis.CreaPuntiMisuraU(lunPareteEsterna / 2, sE, 0.2)
        pf.SegmentiDiMisura.Add(SegMis)

        SegMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
        SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(sE, 0, "A"))
        SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(sE, -lunPareteEsterna, "B"))
        SegMis.CreaPuntiMisuraU(lunPareteEsterna / 2, -sE, 0.2)
        pf.SegmentiDiMisura.Add(SegMis)

        SegMis = New PonteTermicoFEM_SegmentoDiMisura(E_TIPO_SEGMENTO_MISURA.INTERNO, E_POSIZIONE.Esterno)
        SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(sE, -lunPareteEsterna - sI, "A"))
        SegMis.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(sE, -lunPareteEsterna - sI - lunPareteEsterna, "B"))
        SegMis.CreaPuntiMisuraU(lunPareteEsterna / 2, -sE, 0.2)
        pf.SegmentiDiMisura.Add(SegMis)

      End If

      ' Five boundary conditions are added in a fixed order, and the block after them refers to
      ' them by index. Index 0 is the outer face x = 0 over the full height, at Test. Index 1 is
      ' the inner face above the junction, 2 the top face of the inner wall, 3 the inner face
      ' below the junction and 4 the bottom face of the inner wall; 1 to 4 start at Tint. All five
      ' use horizontal flow. Reordering these Adds changes which faces the unheated-zone switch
      ' rewrites.
      ConAlCo = New PonteTermicoFEM_CondizioneAlContorno(Test, RSeOrizzontale, _nomeFlussoHTest, E_POSIZIONE.Esterno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
      ConAlCo.PuntoA = New PonteTermicoFEM_Punto(0, 0)
      ConAlCo.PuntoB = New PonteTermicoFEM_Punto(0, -lunPareteEsterna - lunPareteEsterna - sI)
      ConAlCo.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
      pf.CondizioniAlContorno.Add(ConAlCo)

      ConAlCo = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
      ConAlCo.PuntoA = New PonteTermicoFEM_Punto(sE, 0)
      ConAlCo.PuntoB = New PonteTermicoFEM_Punto(sE, -lunPareteEsterna)
      ConAlCo.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
      pf.CondizioniAlContorno.Add(ConAlCo)

      ConAlCo = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoVTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
      ConAlCo.PuntoA = New PonteTermicoFEM_Punto(sE, -lunPareteEsterna)
      ConAlCo.PuntoB = New PonteTermicoFEM_Punto(sE + lunPareteInterna, -lunPareteEsterna)
      ConAlCo.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
      pf.CondizioniAlContorno.Add(ConAlCo)

      ConAlCo = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoHTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
      ConAlCo.PuntoA = New PonteTermicoFEM_Punto(sE, -lunPareteEsterna - sI)
      ConAlCo.PuntoB = New PonteTermicoFEM_Punto(sE, -lunPareteEsterna - lunPareteEsterna - sI)
      ConAlCo.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
      pf.CondizioniAlContorno.Add(ConAlCo)

      ConAlCo = New PonteTermicoFEM_CondizioneAlContorno(Tint, RsiOrizzontale, _nomeFlussoVTint, E_POSIZIONE.Interno, E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA)
      ConAlCo.PuntoA = New PonteTermicoFEM_Punto(sE, -lunPareteEsterna - sI)
      ConAlCo.PuntoB = New PonteTermicoFEM_Punto(sE + lunPareteInterna, -lunPareteEsterna - sI)
      ConAlCo.DirezioneFlusso = E_DIREZIONE_FLUSSO.ORIZZONTALE
      pf.CondizioniAlContorno.Add(ConAlCo)

      If VersoZNR Then

        ' doveZNR 0 turns the upper room (faces 1 and 2) into the unheated zone at Tznr, and 1
        ' does the same for the lower room (faces 3 and 4); any other value leaves every inner
        ' face at Tint.
        Select Case doveZNR
          Case 0
            pf.CondizioniAlContorno(1).Posizione = E_POSIZIONE.Znr
            pf.CondizioniAlContorno(1).Temperatura = Tznr
            pf.CondizioniAlContorno(2).Posizione = E_POSIZIONE.Znr
            pf.CondizioniAlContorno(2).Temperatura = Tznr
          Case 1
            pf.CondizioniAlContorno(3).Posizione = E_POSIZIONE.Znr
            pf.CondizioniAlContorno(3).Temperatura = Tznr
            pf.CondizioniAlContorno(4).Posizione = E_POSIZIONE.Znr
            pf.CondizioniAlContorno(4).Temperatura = Tznr
        End Select

      End If


      ' Dimension lines sit one outer-wall thickness outside the model. The vertical ones at x =
      ' -sE measure, from top to bottom, the upper run, the junction band and the lower run.
      Dim xPar As Double = sE
            Dim RsiPar As Double = RsiAscendente
      Dim xQv As Double = -xPar
      'quote di pareteEsterna
      AddQuotaV(pf, RsiPar, xQv, -lunPareteEsterna,
                xQv, 0)
      'quote di pareteInterna
      AddQuotaV(pf, RsiPar, xQv, -lunPareteEsterna - sI,
                xQv, -lunPareteEsterna)
      AddQuotaV(pf, RsiPar, xQv, -lunPareteEsterna - sI - lunPareteEsterna,
                xQv, -lunPareteEsterna - sI)

      'asse Y quote "globali", astsse Y quote intermedie 

      Dim yQ As Double = -lunPareteEsterna - sI - lunPareteEsterna - xPar
      AddQuotaH(pf, RsiPar, 0, yQ, sE, yQ)
      AddQuotaH(pf, RsiPar, sE, yQ, sE + lunPareteInterna, yQ)

      ' If no layer is over 1 cm, the mesh size comes from the wall thickness. For example, sE 0.30
      ' gives 0.015 and a maximum area of 0.015² × 10 = 0.00225.
      If smaxEst = Double.MaxValue Then smaxEst = sE / ventiMetri
      ' When the smallest counted layer is also the thickest of both walls, the size is cut by
      ' ten. For example, two single-layer walls of 0.30 give 0.03 and a maximum mesh area of
      ' 0.03² × 10 = 0.009.
      If smaxEst = slatEst Then smaxEst = smaxEst / 10
      pf.AreaMaxMesh = smaxEst ^ 2 * 10

      pf.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Parete_esterna_con_parete_interna
      pf.Nome = My.Resources.Parete_esterna_con_parete_inte
      pf.IdStrutturaPrincipale = pareteEsterna.Id
      pf.IdStrutturaSecondaria = pareteInterna.Id
      pf.DirezionePeso = E_DIREZIONE_PESO.Z
      pf.Autore = Strumenti.Abilitazione.CodiceClienteStrong
      pf.DataModifica = Now
      ' The grid side is 1.5 times twice the run length, so a run of 1 gives 3, and the height
      ' matches it.
      pf.Griglia.L = 2 * lunPareteEsterna * 1.5
      pf.Griglia.H = pf.Griglia.L
      pf.Griglia.Dx = 25
      pf.Griglia.DxPrimario = 100
      pf.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri
      ' Centring, layer naming and colouring run last, once every polygon, segment, condition and
      ' dimension is in place.
      CentraPonte(pf)
      NominaStrati(pf, True)
      ColoraStrati(pf)

      Return pf

  End Function

End Class
End Namespace
