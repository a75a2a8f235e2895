' A user control that draws the layer cross-section of an opaque building element into an
' off-screen buffer and copies that buffer to the picture box when it paints. New_Load stores the
' database name and the element, then Aggiorna rebuilds the buffer, configures the DrawOpacaEnh
' drawer from the exposed properties, draws the layers and writes the inner and outer side labels.
' Mouse moves highlight the layer under the pointer, and a mouse release raises Selected. Both use
' a hit test against the drawer's ListOfY/ListOfX boundaries. Dropping a text payload on a layer
' edits that layer's material, saves it to the database, copies it back into the layer, redraws
' and raises AggiornatoMateriale.
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi.Draw
Imports TERMOLOG.Strumenti

Public Class ctrDisegnoOpaca

#Region "Variabili Globali"
#Region "Draw Variabili"
  Private Property contextSTRU As BufferedGraphicsContext
  ''' <summary>
  ''' Off-screen image shown by the Paint handler; Aggiorna disposes it and allocates a new one on
  ''' every redraw.
  ''' </summary>
  Private Property contestoSTRU As BufferedGraphics
  ''' <summary>
  ''' Holds the 1-based layer number from the last hit test, or -1 when the pointer is outside every
  ''' layer.
  ''' </summary>
  Private Property pIndiceStrato As Integer
  Private Property pFont As New Font("Tahoma", 8, FontStyle.Bold)
#End Region
#End Region

#Region "Eventi"
  Public Event Selected(sender As Object, e As EventArgsElementoSelezionato)
  Public Event AggiornatoMateriale(sender As Object, e As EventArgsElementoSelezionato)
#End Region

#Region "Proprieta Esposte"
  Public Property Modificato As Boolean
  Public Property StrutturaInDisegno As DrawOpacaEnh
  Public Property DisegnaTubi As Boolean
  Public Property QuotaTubi As Boolean
  ''' <summary>
  ''' The tube settings reach the drawer only when Aggiorna copies them, so a change shows at the
  ''' next redraw.
  ''' </summary>
  Public Property ProfonditàTubiInmm As Single = 100
  Public Property DiametroTubi As Single = 12
  Public Property PassoTubi As Single = 20
  ''' <summary>
  ''' Set by New_Load; names the database used to read and save materials on drop.
  ''' </summary>
  Private Property nomeDb As String = ""
  Public Property Bordo As Boolean
#End Region

#Region "Gestione Init del form"
  Public Sub New()

    InitializeComponent()
    InitForm()
  End Sub
#End Region

#Region "Eventi Controls"
  Private Sub PicStruttura_Paint(sender As Object, e As PaintEventArgs) Handles PicStruttura.Paint
    ' Until the first Aggiorna there is no buffer, so the picture stays unpainted.
    If contestoSTRU IsNot Nothing Then contestoSTRU.Render(e.Graphics)
  End Sub

  Private Sub PicStruttura_MouseMove(sender As Object, e As MouseEventArgs) Handles PicStruttura.MouseMove
    On Error Resume Next

    ' Every pointer move rebuilds the whole image; a highlight value of 0 draws no hover
    ' rectangle.
    pIndiceStrato = Struttura_HitTestStrato(e.X, e.Y)
    If pIndiceStrato >= 1 Then
      StrutturaInDisegno.RettangoloSuStratoNumero = pIndiceStrato
      Aggiorna()
    Else
      StrutturaInDisegno.RettangoloSuStratoNumero = 0
      Aggiorna()
    End If
  End Sub

  Private Sub PicStruttura_MouseUp(sender As Object, e As MouseEventArgs) Handles PicStruttura.MouseUp
    On Error Resume Next
    ' A release outside every layer returns -1, so nothing is raised.
    pIndiceStrato = Struttura_HitTestStrato(e.X, e.Y)
    If pIndiceStrato >= 1 Then
      RaiseEvent Selected(Me, New EventArgsElementoSelezionato(pIndiceStrato))
    End If
  End Sub

#End Region

#Region "Inizializzazione Form e Variabili"

  Private Sub InitForm()
    ' The drawer exists from construction, but its Struttura stays Nothing until New_Load, and
    ' Aggiorna draws nothing until then.
    StrutturaInDisegno = New DrawOpacaEnh
    Me.AllowDrop = True
    PicStruttura.AllowDrop = True
  End Sub

#End Region

#Region "Gestione Opaca"
  Public Sub New_Load(ByVal opaca As Elementi.Opaca, _nomedb As String)
    On Error Resume Next
    Me.nomeDb = _nomedb
    StrutturaInDisegno.Struttura = opaca
    Aggiorna()
  End Sub

#Region "Draw"
  Private Sub Aggiorna()
    On Error Resume Next
    If StrutturaInDisegno.Struttura Is Nothing Then Exit Sub

    ' libero il buffer
    If contextSTRU IsNot Nothing Then
      ' The old context buffer is invalidated and the old image disposed before replacements are
      ' made, so a resized picture gets a buffer of its new size.
      contextSTRU.Invalidate()
    End If
    If contestoSTRU IsNot Nothing Then
      contestoSTRU.Dispose()
    End If

    'preparo il buffer grafico bufferizzato
    'imposto il gestore
    contextSTRU = BufferedGraphicsManager.Current
    'imposto le dimensioni  massime possibili allo spessore pixel
    contextSTRU.MaximumBuffer = New Size(PicStruttura.Width + 1, PicStruttura.Height + 1)


    ' assegno allo Graphics buffer i bordi bufferizzati
    Using gTarget As Graphics = Me.CreateGraphics()
      ' The control's Graphics supplies only the pixel format and is released at once; the image
      ' is later rendered onto the picture box in Paint.
      contestoSTRU = contextSTRU.Allocate(gTarget, New Rectangle(0, 0, PicStruttura.Width, PicStruttura.Height))
    End Using

    contestoSTRU.Graphics.Clear(Color.White)

    StrutturaInDisegno.smoothingMode = SmoothingMode.HighQuality
    StrutturaInDisegno.DrawTubi = DisegnaTubi
    StrutturaInDisegno.QuotaTubi = QuotaTubi
    StrutturaInDisegno.ProfonditàTubi = ProfonditàTubiInmm
    StrutturaInDisegno.DiametroTubi = DiametroTubi
    StrutturaInDisegno.PassoTubi = PassoTubi

    StrutturaInDisegno.DrawFreccia = False
    StrutturaInDisegno.Ghost = False
    StrutturaInDisegno.NoFill = False
    StrutturaInDisegno.Legenda = True
    StrutturaInDisegno.Dx = 0
    StrutturaInDisegno.dy = 0
    StrutturaInDisegno.ScalaAgg = 1
    ' The spacer is drawn only for glazing elements.
    StrutturaInDisegno.Distanziatore = StrutturaInDisegno.Struttura.TipoOpaca = Elementi.Opaca.E_TIPO.VETRO


    StrutturaInDisegno.EvidenzaStratoNumero = 0

    StrutturaInDisegno.Disegna(contestoSTRU.Graphics, PicStruttura.Bounds, 0.9F, False, False, False)

    Dim sf As New StringFormat
    sf.LineAlignment = StringAlignment.Near
    sf.Alignment = StringAlignment.Center
    ' Only "verticale" gets rotated labels; any other layout, including an empty one, gets labels
    ' at the top and bottom.
    Select Case StrutturaInDisegno.Struttura.Disposizione.ToLower
      Case "verticale"
        ' For a 200x100 picture the origin moves to (100,50) and is turned 90° counter-clockwise.
        ' Local (0,-100) lands at the left edge for the inner side, and local (0,100) lands at the
        ' right edge for the outer side, with far alignment keeping it inside.
        contestoSTRU.Graphics.TranslateTransform(PicStruttura.Width / 2, PicStruttura.Height / 2)
        contestoSTRU.Graphics.RotateTransform(-90)

        contestoSTRU.Graphics.DrawString("LATO INTERNO", pFont, Brushes.Black, 0, -PicStruttura.Width / 2, sf)
        sf.Dispose()
        sf = New StringFormat
        sf.LineAlignment = StringAlignment.Far
        sf.Alignment = StringAlignment.Center
        contestoSTRU.Graphics.DrawString("LATO ESTERNO", pFont, Brushes.Black, 0, PicStruttura.Width / 2, sf)
        contestoSTRU.Graphics.RotateTransform(0)
      Case Else
        Dim descr As String
        ' Roofs and ceilings show the outer side at the top; other types show the inner side at
        ' the top.
        Dim esterno As Boolean = (StrutturaInDisegno.Struttura.TipoOpaca = Elementi.Opaca.E_TIPO.COPERTURA OrElse StrutturaInDisegno.Struttura.TipoOpaca = Elementi.Opaca.E_TIPO.SOFFITTO)
        contestoSTRU.Graphics.TranslateTransform(PicStruttura.Width / 2, 0)
        If esterno Then
          descr = "LATO ESTERNO"
        Else
          descr = "LATO INTERNO"
        End If
        contestoSTRU.Graphics.DrawString(descr, pFont, Brushes.Black, 0, 0, sf)
        sf.Dispose()
        sf = New StringFormat
        sf.LineAlignment = StringAlignment.Far
        sf.Alignment = StringAlignment.Center
        ' The origin moves down by the full height and far alignment is used, so the second label
        ' ends on the bottom edge. For a height of 100 its base is y=100.
        contestoSTRU.Graphics.TranslateTransform(0, PicStruttura.Height)
        If esterno Then
          descr = "LATO INTERNO"
        Else
          descr = "LATO ESTERNO"
        End If
        contestoSTRU.Graphics.DrawString(descr, pFont, Brushes.Black, 0, 0, sf)
        contestoSTRU.Graphics.RotateTransform(0)
    End Select
    sf.Dispose()
    ' Clears the translation and rotation so the border below is drawn in plain pixel coordinates.
    contestoSTRU.Graphics.ResetTransform()

    If Bordo Then
      ' Width-1 and Height-1 keep the right and bottom lines inside the buffer.
      contestoSTRU.Graphics.DrawRectangle(Pens.Silver, 0, 0, PicStruttura.Width - 1, PicStruttura.Height - 1)
    End If
    PicStruttura.Refresh()
  End Sub

  Private Sub Mostra()
  End Sub

  Private Sub Registra()

  End Sub
#End Region

#Region "Hit Test"
  ''' <summary>
  ''' Returns a 1-based layer number from the band containing the point, or -1. Horizontal layouts
  ''' test y and others test x. A value equal to a shared boundary belongs to the first matching
  ''' band. Roofs and ceilings test a descending list and add 2: with ListOfY {300,200,100}, y=250
  ''' gives 2. Other horizontal types test an ascending list: with {100,200,300}, y=150 gives 1.
  ''' </summary>
  Private Function Struttura_HitTestStrato(ByVal x As Single, ByVal y As Single) As Integer
    On Error Resume Next
    Dim Orizzontale As Boolean = StrutturaInDisegno.Struttura.Disposizione.ToLower = "orizzontale"
    Dim i As Integer
    If Orizzontale Then
      If StrutturaInDisegno.Struttura.TipoOpaca = Elementi.Opaca.E_TIPO.COPERTURA OrElse
                   StrutturaInDisegno.Struttura.TipoOpaca = Elementi.Opaca.E_TIPO.SOFFITTO Then
        For i = 0 To StrutturaInDisegno.ListOfY.Count - 2
          If y <= StrutturaInDisegno.ListOfY(i) And y >= StrutturaInDisegno.ListOfY(i + 1) Then
            Return i + 2
          End If
        Next
      Else
        For i = 0 To StrutturaInDisegno.ListOfY.Count - 2
          If y >= StrutturaInDisegno.ListOfY(i) And y <= StrutturaInDisegno.ListOfY(i + 1) Then
            Return i + 1
          End If
        Next
      End If
    Else
      For i = 0 To StrutturaInDisegno.ListOfX.Count - 2
        If x >= StrutturaInDisegno.ListOfX(i) And x <= StrutturaInDisegno.ListOfX(i + 1) Then
          Return i + 1
        End If
      Next
    End If
    Return -1
  End Function

#End Region

#Region "Drag-Drop Materiali"
  Private Sub PicStruttura_DragEnter(sender As Object, e As DragEventArgs) Handles PicStruttura.DragEnter
    ' Any drag is accepted here; the payload is checked only on drop.
    e.Effect = DragDropEffects.All
  End Sub

  Private Sub PicStruttura_DragOver(sender As Object, e As DragEventArgs) Handles PicStruttura.DragOver
    e.Effect = DragDropEffects.All
  End Sub

  Private Sub PicStruttura_DragDrop(sender As Object, e As DragEventArgs) Handles PicStruttura.DragDrop
    On Error GoTo FineDrop

    Dim px As Single, py As Single
    ' Drag coordinates are in screen space and must be converted before hit testing.
    With CType(PicStruttura.PointToClient(New Point(e.X, e.Y)), PointF)
      px = .X
      py = .Y
    End With
    ' This is the zero-based index into Materiali: a negative value means the drop fell outside every layer.
    Dim indiceStrato As Integer = Struttura_HitTestStrato(px, py) - 1
    If indiceStrato < 0 Then Exit Sub

    If e.Data.GetDataPresent(DataFormats.Text) = False Then Exit Sub
    Dim dataString As String = CStr(e.Data.GetData(DataFormats.Text))

    Dim material As New Elementi.Materiale
    ' The layer's material is reloaded by Id, and it is edited only when the reload yields a
    ' positive Id.
    material.RetrieveFromId(nomeDb, StrutturaInDisegno.Struttura.Materiali(indiceStrato).Id, True)
    If material.Id > 0 Then
      ' Payloads are "colore|line", "sfondo|fill" or "materiale|fillType|symbol|line|fill". In the
      ' last form a zero colour keeps the current one, so "materiale|3|5|0|255" sets fill type 3,
      ' symbol 5 and fill colour 255 and keeps the line colour.
      If dataString.StartsWith("colore") Then
        material.ColoreLinea = CInt(dataString.Split("|"c)(1))
      Else
        If dataString.StartsWith("sfondo") Then
          material.ColoreFill = CInt(dataString.Split("|"c)(1))
        Else
          If dataString.StartsWith("materiale") Then
            material.TipoFill = CInt(dataString.Split("|"c)(1))
            material.Simbolo = CInt(dataString.Split("|"c)(2))
            If CInt(dataString.Split("|"c)(3)) <> 0 Then material.ColoreLinea = CInt(dataString.Split("|"c)(3))
            If CInt(dataString.Split("|"c)(4)) <> 0 Then material.ColoreFill = CInt(dataString.Split("|"c)(4))
          End If
        End If
      End If
      ' If saving fails, the layer, the drawing and the event are all left untouched.
      If Not material.writeOnDB(nomeDb, False, False, Nothing) Then Exit Sub
      ' The saved values are copied into the in-memory layer so the redraw shows them without
      ' reloading the element.
      StrutturaInDisegno.Struttura.Materiali(indiceStrato).ColoreLinea = material.ColoreLinea
      StrutturaInDisegno.Struttura.Materiali(indiceStrato).ColoreFill = material.ColoreFill
      StrutturaInDisegno.Struttura.Materiali(indiceStrato).TipoFill = material.TipoFill
      StrutturaInDisegno.Struttura.Materiali(indiceStrato).Simbolo = material.Simbolo
      Aggiorna()
      ' The event carries both the 1-based layer number and the zero-based index.
      Dim args = New EventArgsElementoSelezionato(indiceStrato + 1, indiceStrato)
      RaiseEvent AggiornatoMateriale(Me, args)
    End If
' A malformed payload, such as a missing field or a non-numeric part, fails during parsing before
' the save and ends the drop here.
FineDrop:
  End Sub
#End Region

#End Region

End Class
