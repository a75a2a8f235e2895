' Draws the condensation check for the opaque element being designed: form values are copied into
' the condition and structure objects, the check computes monthly temperatures and pressures at
' every layer interface, and the results are plotted over a section drawing of the element. The
' drawing goes into an off-screen buffer that is reallocated on each call, and the picture box is
' refreshed at the end. The selected tab decides the content: 0 shows temperatures, 1 shows
' pressures, 2 shows both. The month combo picks which of the twelve computed months is plotted,
' while the scales span all twelve.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Draw
Imports TERMOLOG.Archivi.Glaser

Partial Class frm_Progetta
  Inherits RensaTra.LogicalForm

  ''' <summary>
  ''' Heating season bounds, copied into the condition object on each calculation before the check
  ''' runs.
  ''' </summary>
  Private p_MeseInizioRisc As Integer
  Private p_MeseFineRisc As Integer
  Private context As BufferedGraphicsContext
  ''' <summary>
  ''' Total thickness; a value of zero or less stops the calculation before anything is drawn or
  ''' computed.
  ''' </summary>
  Private p_spessore As Single
  ''' <summary>
  ''' Thermal transmittance, written to the structure's U before each calculation.
  ''' </summary>
  Private p_k As Single
  ''' <summary>
  ''' After Calcola, the per-layer results are indexed as (month 0 to 11, interface 0 to material
  ''' count), where 0 and the count are the two outer faces.
  ''' </summary>
  Private p_VerificaDiGlaser As VerificaGlaser
  Private p_GraficaForm As Graphics


''' <summary>
''' Because of On Error Resume Next, a failing statement is skipped and the rest of the drawing
''' still runs, so a partial plot can appear.
''' </summary>
Private Sub Calcolo_VerificaGlaser()

  On Error Resume Next
  If pEsci = True Then Exit Sub
  Dim MeseSelezionato As Integer = Me.cmbToolMese.SelectedIndex
  Dim scalaplot, WidthFreccia As Single
  Dim WidthTemperature As Single = 7

  scalaplot = 0.5

  If VisualizzaComeCERTIFICATORE = True Then Exit Sub

  If p_spessore <= 0 Then Exit Sub

  ' The previous buffer and form Graphics are disposed first so that each recalculation does not
  ' leak GDI objects. The new buffer covers the whole form, while MaximumBuffer is sized from the
  ' picture box plus one pixel.
  If Me.contesto IsNot Nothing Then Me.contesto.Dispose()
  If Me.p_GraficaForm IsNot Nothing Then Me.p_GraficaForm.Dispose()
  Me.context = BufferedGraphicsManager.Current
  Me.context.MaximumBuffer = New Size(Me.PicGlaser.Width + 1, Me.PicGlaser.Height + 1)
  Me.p_GraficaForm = Me.CreateGraphics
  Me.contesto = Me.context.Allocate(Me.p_GraficaForm, New Rectangle(0, 0, Me.Width, Me.Height))

  ' The condition is rebuilt from the current form fields so the check always uses the latest
  ' heating months.
  With p_Cc
    .idStruttura = IDStruttura
    .Nome = "Condizione"
    .MeseFineRisc = Me.p_MeseFineRisc
    .MeseInizioRisc = Me.p_MeseInizioRisc

  End With

  With p_Struttura
    .U = p_k
    .Nome = txtNome.Text
    .Codice = txtCodice.Text
    ' The comparison is case-insensitive, so "vetro" or "VETRO" both map to the transparent
    ' element type. Any other text is stored unchanged.
    Select Case cmbTipo.Text.ToLower
      Case "Vetro".ToLower
        .Tipo = "Elemento trasparente"
      Case Else
        .Tipo = cmbTipo.Text
    End Select
    ' An unrecognised layout text leaves the previous orientation in place.
    Select Case cmbDisposizione.Text
      Case "Orizzontale"
        .Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
      Case "Verticale"
        .Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
      Case "Inclinata"
        .Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA
    End Select
  End With

  ' Calcola must run after both inputs are assigned, because the plots below read its result
  ' arrays.
  With p_VerificaDiGlaser
    .LaStruttura = p_Struttura
    .LeCC = p_Cc
    .Calcola()
  End With

  contesto.Graphics.Clear(Color.White)
  With p_DisegnoOpaca
    .Tipo = p_Struttura.Tipo
    .Orientamento = p_Struttura.Orientamento
    .Materiali = p_Struttura.Materiali
    .DrawFreccia = True
    .Ghost = True
    .NoFill = True
    .Legenda = False
    .Dx = 0
    .dy = 0
    .ScalaAgg = 1

    ' The section drawing fixes BoxDisegno and the plot scale. The graphs reuse both so that the
    ' curves line up with the drawn layers, which is why the initial 0.5 is overwritten.
    .Disegna(contesto.Graphics, PicGlaser.Bounds, 0.6, False, False)
    scalaplot = p_DisegnoOpaca.ScalaPlot
  End With
  ' Glass gets only the section drawing, with no temperature or pressure curves.
  If cmbTipo.Text.ToLower = "vetro" Then Exit Sub

  Dim xASxFreccia As Single = 5
  Dim yInFreccia As Single = Me.PicGlaser.ClientRectangle.Height - 25
  Dim TMax, TMin As Single

  TMax = Single.MinValue
  TMin = Single.MaxValue
  ' Over all twelve months, the highest temperature is taken from face 0 and the lowest from the
  ' last face. This keeps the scale fixed when the month changes.
  For k = 0 To 11
    TMax = Math.Max(p_VerificaDiGlaser.TemperaturaStrato(k, 0), TMax)
    TMin = Math.Min(p_VerificaDiGlaser.TemperaturaStrato(k, p_DisegnoOpaca.Materiali.Count), TMin)

  Next
  ' Bounds are widened to multiples of 5. For example, 18.3 becomes CInt(4.16)*5 = 20 and -3.2
  ' becomes CInt(-1.14)*5 = -5. CInt rounds halves to even, so an exact 25 gives CInt(5.5)*5 = 30
  ' while 20 stays 20.
  TMax = CInt(TMax / 5 + 0.5) * 5
  TMin = CInt(TMin / 5 - 0.5) * 5

  ' Despite its name, PressioneSaturazioneMax ends up holding the lowest pressure found on the
  ' last face across both curves. PressioneVaporeMax holds the highest pressure on face 0.
  Dim PressioneVaporeMax, PressioneSaturazioneMax As Single

  PressioneVaporeMax = Single.MinValue
  PressioneSaturazioneMax = Single.MaxValue
  For k = 0 To 11
    PressioneVaporeMax = Math.Max(p_VerificaDiGlaser.PressioneSaturazioneStrato(k, 0), PressioneVaporeMax)
    PressioneVaporeMax = Math.Max(p_VerificaDiGlaser.PressioneVaporeStrato(k, 0), PressioneVaporeMax)
    PressioneSaturazioneMax = Math.Min(p_VerificaDiGlaser.PressioneSaturazioneStrato(k, p_DisegnoOpaca.Materiali.Count), PressioneSaturazioneMax)
    PressioneSaturazioneMax = Math.Min(p_VerificaDiGlaser.PressioneVaporeStrato(k, p_DisegnoOpaca.Materiali.Count), PressioneSaturazioneMax)
  Next
  ' The rounding works as above in steps of 250 Pa. For example, 2337 becomes CInt(9.848)*250 =
  ' 2500 and 437 becomes CInt(1.248)*250 = 250.
  PressioneVaporeMax = CInt(PressioneVaporeMax / 250 + 0.5) * 250
  PressioneSaturazioneMax = CInt(PressioneSaturazioneMax / 250 - 0.5) * 250

  Dim disegnaTemperatura As Boolean = True
  If Me.TabControlAdvGlaser.SelectedIndex = 0 Or Me.TabControlAdvGlaser.SelectedIndex = 2 Then
    Dim DrawTemperaturaOpaca As New DrawTemperatura
    With DrawTemperaturaOpaca
      .TMax = TMax
      .TMin = TMin
      ' If the values are equal, this avoids an inverted scale.
      If .TMax < .TMin Then .TMax = .TMin
    End With
    Dim Temperatura As drawGauge
    Dim Formato As StringFormat
    ' In VB, And binds tighter than Or, so the test is (horizontal wall) or pillar or beam. Those
    ' cases are plotted from the last face back to face 0.
    If p_Struttura.Tipo.ToLower = "Parete".ToLower And p_Struttura.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE Or p_Struttura.TipoOpaca = Opaca.E_TIPO.Pilastro Or p_Struttura.TipoOpaca = Opaca.E_TIPO.Trave Then
      ' In the reversed order, a zero-thickness point at the last face comes first. Each material
      ' k then carries the value at interface k+1, its far side in array terms, and a
      ' zero-thickness point at face 0 closes the list.
      Dim stratoT As New DrawTemperatura.Strato(p_VerificaDiGlaser.TemperaturaStrato(MeseSelezionato, p_DisegnoOpaca.Materiali.Count), 0)
      stratoT.SpessoreInmm = 0
      DrawTemperaturaOpaca.Strati.Add(stratoT)
      For k As Integer = p_DisegnoOpaca.Materiali.Count - 1 To 0 Step -1
        Dim strato As New DrawTemperatura.Strato(p_VerificaDiGlaser.TemperaturaStrato(MeseSelezionato, k + 1), p_DisegnoOpaca.Materiali(k).Spessore)
        strato.SpessoreInmm = p_DisegnoOpaca.Materiali(k).Spessore
        DrawTemperaturaOpaca.Strati.Add(strato)
        DrawTemperaturaOpaca.Strati(DrawTemperaturaOpaca.Strati.Count - 1).Nome = p_DisegnoOpaca.Materiali(k).Nome & vbNewLine & "s=" & p_DisegnoOpaca.Materiali(k).Spessore & " mm"
      Next
      stratoT = New DrawTemperatura.Strato(p_VerificaDiGlaser.TemperaturaStrato(MeseSelezionato, 0), 0)
      stratoT.SpessoreInmm = 0
      DrawTemperaturaOpaca.Strati.Add(stratoT)
    Else
      ' In normal order, each material carries the value at the interface before it, and one
      ' zero-thickness point at the last face closes the list. In both orders there are material
      ' count + 1 values.
      For k As Integer = 0 To p_DisegnoOpaca.Materiali.Count - 1
        Dim strato As New DrawTemperatura.Strato(p_VerificaDiGlaser.TemperaturaStrato(MeseSelezionato, k), p_DisegnoOpaca.Materiali(k).Spessore)
        strato.SpessoreInmm = p_DisegnoOpaca.Materiali(k).Spessore
        DrawTemperaturaOpaca.Strati.Add(strato)
        DrawTemperaturaOpaca.Strati(k).Nome = p_DisegnoOpaca.Materiali(k).Nome & vbNewLine & "s=" & p_DisegnoOpaca.Materiali(k).Spessore & " mm"
      Next
      Dim stratoT As New DrawTemperatura.Strato(p_VerificaDiGlaser.TemperaturaStrato(MeseSelezionato, p_DisegnoOpaca.Materiali.Count), 0)
      stratoT.SpessoreInmm = 0
      DrawTemperaturaOpaca.Strati.Add(stratoT)
    End If
    ' This reads as vertical, or (inclined and neither wall nor roof). In those cases the curves
    ' run top to bottom down the box height. Otherwise they run left to right, and 10% of the box
    ' dimension is left free at each end.
    If p_DisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE Or p_DisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA And Not (p_DisegnoOpaca.Tipo.ToLower = "Parete".ToLower Or p_DisegnoOpaca.Tipo.ToLower = "Copertura".ToLower) Then
      WidthFreccia = p_DisegnoOpaca.BoxDisegno.Height * 0.1
      DrawTemperaturaOpaca.Disegna(contesto.Graphics, p_DisegnoOpaca.BoxDisegno.Left, p_DisegnoOpaca.BoxDisegno.Top + WidthFreccia, p_DisegnoOpaca.BoxDisegno.Height - 2 * WidthFreccia, scalaplot, False)
    Else
      WidthFreccia = p_DisegnoOpaca.BoxDisegno.Width * 0.1
      DrawTemperaturaOpaca.Disegna(contesto.Graphics, p_DisegnoOpaca.BoxDisegno.Left + WidthFreccia, p_DisegnoOpaca.BoxDisegno.Top, p_DisegnoOpaca.BoxDisegno.Width - 2 * WidthFreccia, scalaplot, True)
    End If

    Temperatura = New drawGauge
    With Temperatura
      .Max = TMax
      .Min = TMin
      If .Max < .Min Then .Max = .Min
      .Passo = 5.0
      .PassoPiccolo = 1
      .FontTesti = Programma.fontNuovoPiccolo7
      .Colore = Color.FromArgb(64, 64, 64)
    End With
    ' With both graphs shown (tab 2), only the pressure scale is drawn, presumably because the two
    ' scales would share the same position.
    If Not Me.TabControlAdvGlaser.SelectedIndex = 2 Then
      If p_DisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE Or p_DisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA And Not (p_DisegnoOpaca.Tipo.ToLower = "Parete".ToLower Or p_DisegnoOpaca.Tipo.ToLower = "Copertura".ToLower) Then
        ' The vertical scale sits in the left margin, at half the box's left offset minus 7
        ' pixels. The horizontal one sits above the box, WidthFreccia + 14 pixels higher. Demo
        ' builds skip the scales.
        If Not Programma.VersioneDEMO Then Temperatura.Disegna(contesto.Graphics, (p_DisegnoOpaca.BoxDisegno.Left / 2 - 7), p_DisegnoOpaca.BoxDisegno.Top + WidthFreccia, WidthTemperature, p_DisegnoOpaca.BoxDisegno.Height - 2 * WidthFreccia, scalaplot, True)
      Else
        If Not Programma.VersioneDEMO Then Temperatura.DisegnaOrizzontale(contesto.Graphics, p_DisegnoOpaca.BoxDisegno.Left + WidthFreccia, p_DisegnoOpaca.BoxDisegno.Top - WidthFreccia - 14, p_DisegnoOpaca.BoxDisegno.Width - 2 * WidthFreccia, WidthTemperature, scalaplot, False)
      End If
    End If

    'Disegno della Freccia Temperatura
    Formato = New StringFormat
    ' This legend entry is placed 25 pixels above the bottom of the picture box, with a 20-pixel
    ' sample line followed by its label.
    Formato.LineAlignment = StringAlignment.Center
    contesto.Graphics.DrawString(My.Resources.Temperatura_C, Temperatura.FontTesti, Brushes.RoyalBlue, xASxFreccia + 20, yInFreccia, Formato)
    Using pennaT As New Pen(Color.RoyalBlue, 2)
      contesto.Graphics.DrawLine(pennaT, xASxFreccia, yInFreccia, xASxFreccia + 20, yInFreccia)
    End Using
    Formato.Dispose()
  End If

  'FASE DI DISEGNO PRESSIONE
  If Me.TabControlAdvGlaser.SelectedIndex = 1 Or Me.TabControlAdvGlaser.SelectedIndex = 2 Then
    Dim DiPressioneOpaca As New DrawPressione
    With DiPressioneOpaca
      ' Both curves share one rounded range, so vapour and saturation pressures are comparable on
      ' the same axis.
      .PVapMin = PressioneSaturazioneMax
      .PSatMin = PressioneSaturazioneMax
      .PSatMax = PressioneVaporeMax
      .PVapMax = PressioneVaporeMax
      ' A degenerate range is opened by 500 Pa, one major scale step.
      If .PSatMax < .PSatMin Then .PSatMax = .PSatMin + 500
      If .PVapMax < .PVapMin Then .PVapMax = .PVapMin + 500
      Dim dt As Single = .TMax - .TMin
    End With
    ' The same layer ordering as the temperature plot is used, so the pressure points line up with
    ' the same interfaces.
    If p_Struttura.Tipo.ToLower = "Parete".ToLower And p_Struttura.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE Or p_Struttura.TipoOpaca = Opaca.E_TIPO.Pilastro Or p_Struttura.TipoOpaca = Opaca.E_TIPO.Trave Then
      Dim strato As New DrawPressione.Strato
      strato.PressioneVapore = p_VerificaDiGlaser.PressioneVaporeStrato(MeseSelezionato, p_DisegnoOpaca.Materiali.Count)
      strato.PressioneSaturazione = p_VerificaDiGlaser.PressioneSaturazioneStrato(MeseSelezionato, p_DisegnoOpaca.Materiali.Count)
      strato.SpessoreInmm = 0
      DiPressioneOpaca.Strati.Add(strato)
      For k As Integer = p_DisegnoOpaca.Materiali.Count - 1 To 0 Step -1
        strato = New DrawPressione.Strato
        strato.PressioneVapore = p_VerificaDiGlaser.PressioneVaporeStrato(MeseSelezionato, k + 1)
        strato.PressioneSaturazione = p_VerificaDiGlaser.PressioneSaturazioneStrato(MeseSelezionato, k + 1)

        strato.SpessoreInmm = p_DisegnoOpaca.Materiali(k).Spessore
        DiPressioneOpaca.Strati.Add(strato)
        DiPressioneOpaca.Strati(DiPressioneOpaca.Strati.Count - 1).Nome = p_DisegnoOpaca.Materiali(k).Nome & vbNewLine & "s=" & p_DisegnoOpaca.Materiali(k).Spessore & " mm"
      Next
      strato = New DrawPressione.Strato
      strato.PressioneVapore = p_VerificaDiGlaser.PressioneVaporeStrato(MeseSelezionato, 0)
      strato.PressioneSaturazione = p_VerificaDiGlaser.PressioneSaturazioneStrato(MeseSelezionato, 0)
      strato.SpessoreInmm = 0
      DiPressioneOpaca.Strati.Add(strato)
    Else
      For k As Integer = 0 To p_DisegnoOpaca.Materiali.Count - 1
        Dim strato As New DrawPressione.Strato
        strato.PressioneVapore = p_VerificaDiGlaser.PressioneVaporeStrato(MeseSelezionato, k)
        strato.PressioneSaturazione = p_VerificaDiGlaser.PressioneSaturazioneStrato(MeseSelezionato, k)

        strato.SpessoreInmm = p_DisegnoOpaca.Materiali(k).Spessore
        DiPressioneOpaca.Strati.Add(strato)
        DiPressioneOpaca.Strati(k).Nome = p_DisegnoOpaca.Materiali(k).Nome & vbNewLine & "s=" & p_DisegnoOpaca.Materiali(k).Spessore & " mm"
      Next
      Dim strato2 As New DrawPressione.Strato
      strato2.PressioneVapore = p_VerificaDiGlaser.PressioneVaporeStrato(MeseSelezionato, p_DisegnoOpaca.Materiali.Count)
      strato2.PressioneSaturazione = p_VerificaDiGlaser.PressioneSaturazioneStrato(MeseSelezionato, p_DisegnoOpaca.Materiali.Count)

      strato2.SpessoreInmm = 0
      DiPressioneOpaca.Strati.Add(strato2)
    End If

    If p_DisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE Or p_DisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA And Not (p_DisegnoOpaca.Tipo.ToLower = "Parete".ToLower Or p_DisegnoOpaca.Tipo.ToLower = "Copertura".ToLower) Then
      WidthFreccia = p_DisegnoOpaca.BoxDisegno.Height * 0.1
      DiPressioneOpaca.Disegna(contesto.Graphics, p_DisegnoOpaca.BoxDisegno.Left, p_DisegnoOpaca.BoxDisegno.Top + WidthFreccia, p_DisegnoOpaca.BoxDisegno.Height - 2 * WidthFreccia, scalaplot, False)
    Else
      WidthFreccia = p_DisegnoOpaca.BoxDisegno.Width * 0.1
      DiPressioneOpaca.Disegna(contesto.Graphics, p_DisegnoOpaca.BoxDisegno.Left + WidthFreccia, p_DisegnoOpaca.BoxDisegno.Top, p_DisegnoOpaca.BoxDisegno.Width - 2 * WidthFreccia, scalaplot, True)
    End If

    'Disegna la scala delle pressioni
    Dim pressione As New drawGauge
    With pressione
      .Max = PressioneVaporeMax
      .Min = PressioneSaturazioneMax
      ' The gauge's major step of 500 and minor step of 100 match this fallback widening.
      If .Max < .Min Then .Max = .Min + 500
      .Passo = 500
      .PassoPiccolo = 100
      .FontTesti = Programma.fontNuovoPiccolo7
      .FormatoTesto = "#,##0"
      .Colore = Color.FromArgb(64, 64, 64)
    End With
    If p_DisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE Or p_DisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_INCLINATA And Not (p_DisegnoOpaca.Tipo.ToLower = "Parete".ToLower Or p_DisegnoOpaca.Tipo.ToLower = "Copertura".ToLower) Then
      If Not Programma.VersioneDEMO Then pressione.Disegna(contesto.Graphics, (p_DisegnoOpaca.BoxDisegno.Left / 2 - 7), p_DisegnoOpaca.BoxDisegno.Top + WidthFreccia, WidthTemperature, p_DisegnoOpaca.BoxDisegno.Height - 2 * WidthFreccia, scalaplot, True)
    Else
      If Not Programma.VersioneDEMO Then pressione.DisegnaOrizzontale(contesto.Graphics, p_DisegnoOpaca.BoxDisegno.Left + WidthFreccia, p_DisegnoOpaca.BoxDisegno.Top - WidthFreccia - 14, p_DisegnoOpaca.BoxDisegno.Width - 2 * WidthFreccia, WidthTemperature, scalaplot, False)
    End If
    ' On tab 2, the pressure legend moves 10 pixels below the temperature legend so the rows do
    ' not overlap. The saturation entry sits another 10 pixels lower.
    If Me.TabControlAdvGlaser.SelectedIndex = 2 Then
      yInFreccia = yInFreccia + 10
    End If
    'Disegno della Freccia Pressione
    Using Formato2 As New StringFormat
    Formato2.LineAlignment = StringAlignment.Center
    contesto.Graphics.DrawString(My.Resources.Pressione_di_vapore_Pa, pressione.FontTesti, Brushes.RoyalBlue, xASxFreccia + 20, yInFreccia, Formato2)
    Using pennaV As New Pen(Color.Green, 2)
      contesto.Graphics.DrawLine(pennaV, xASxFreccia, yInFreccia, xASxFreccia + 20, yInFreccia)
    End Using
    yInFreccia = yInFreccia + 10
    contesto.Graphics.DrawString(My.Resources.Pressione_di_saturazione_Pa, pressione.FontTesti, Brushes.RoyalBlue, xASxFreccia + 20, yInFreccia, Formato2)
    Using pennaS As New Pen(Color.Red, 2)
      contesto.Graphics.DrawLine(pennaS, xASxFreccia, yInFreccia, xASxFreccia + 20, yInFreccia)
    End Using
    End Using
  End If
  ' The buffer is filled but not rendered in this method. Refresh forces the picture box to
  ' repaint immediately.
  Me.PicGlaser.Refresh()

End Sub

End Class
