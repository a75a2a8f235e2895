' Builds an on-screen reference marker at a drawing origin as one composite Shape. The constructor
' makes light-gray and blue patterns and adds them to the inherited mShapes collection as several
' entities: an ellipse and a translucent square sized by ScalaX, short blue strokes along the X
' axis through the origin, and an empty text anchor. Every entity it adds is flagged DoNotPrint,
' so the marker belongs to the view rather than to printed output. Under On Error Resume Next, a
' failing step is skipped and the remaining ones are still built.
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports TERMOLOG.IG
Namespace TERMOLOG.Solare
Public Class drawStage
    Inherits Shape
    Public Sub New(ByVal Ox As Single, ByVal Oy As Single, ByVal ScalaX As Single)
        On Error Resume Next
        ' Stage
        Dim StagePen As New System.Drawing.Pen(System.Drawing.Color.LightGray, 1)
        Dim Pattern As New DesignPattern(StagePen, StagePen, StagePen, Brushes.Transparent, Brushes.Transparent, Brushes.Transparent)
        'Asse    
        Dim Pen2 As New System.Drawing.Pen(System.Drawing.Color.Blue, 1)
        Dim AssePattern As New DesignPattern(Pen2, Pen2, Pen2, Brushes.Transparent, Brushes.Transparent, Brushes.Transparent)
        'Asse    
        Dim Pen3 As New System.Drawing.Pen(System.Drawing.Color.Blue, 1)
        Dim AssePattern1 As New DesignPattern(Pen3, Pen3, Pen3, Brushes.Transparent, Brushes.Transparent, Brushes.Transparent)

        Dim PenSegmentoM0 As New System.Drawing.Pen(System.Drawing.Color.Black, 1)
        Dim SegmentoM0Pattern As New DesignPattern(Pen3, Pen3, Pen3, Brushes.Transparent, Brushes.Transparent, Brushes.Transparent)

        Dim lunghezza As Single = 1000
        '  Disegno asse  
        ' semidiagonale
        Dim D_R As Single = 1 * ScalaX

        '######################      'asse X 
        '######################

        Dim D2DEllipse As New D2DEllipse(Ox, Oy, D_R, D_R, 20, Pattern, True)
        D2DEllipse.DoNotPrint = True
        mShapes.Add(D2DEllipse)
        Dim P1 = New D2DPoint(Ox, Oy + lunghezza, Pattern)
        Dim P2 = New D2DPoint(Ox, Oy - lunghezza, Pattern)
        Dim D2DLine = New D2DLine(P1, P2, Pattern)
        D2DLine.DoNotPrint = True

        Dim larghezza As Single = 1000

        P1 = New D2DPoint(Ox + larghezza, Oy, Pattern)
        P2 = New D2DPoint(Ox - larghezza, Oy, Pattern)
        D2DLine = New D2DLine(P1, P2, Pattern)
        D2DLine.DoNotPrint = True

        ' These blue strokes all lie on y = Oy. This one runs from one to two units right of the
        ' origin, the next is a single point at the origin, and the one after spans from one unit
        ' left to one unit right.
        P1 = New D2DPoint(Ox + 1, Oy, AssePattern)
        P2 = New D2DPoint(Ox + 2, Oy, AssePattern)
        D2DLine = New D2DLine(P1, P2, AssePattern)
        D2DLine.DoNotPrint = True
        mShapes.Add(D2DLine)

        P1 = New D2DPoint(Ox, Oy, AssePattern)
        P2 = New D2DPoint(Ox, Oy, AssePattern)
        D2DLine = New D2DLine(P1, P2, AssePattern)
        D2DLine.DoNotPrint = True
        mShapes.Add(D2DLine)
        P1 = New D2DPoint(Ox - 1, Oy, AssePattern1)
        P2 = New D2DPoint(Ox + 1, Oy, AssePattern1)
        D2DLine = New D2DLine(P1, P2, AssePattern1)
        D2DLine.DoNotPrint = True
        mShapes.Add(D2DLine)


        'segmento M0
        Dim PenTesto As New System.Drawing.Pen(System.Drawing.Color.Black, 1)
        Dim TestoPattern As New DesignPattern(PenTesto, PenTesto, PenTesto, Brushes.Black, Brushes.White, Brushes.White)
        Dim P11 As New D2DPoint(Ox, Oy, TestoPattern)

        Dim sformatS As New StringFormat
        sformatS.Alignment = Drawing.StringAlignment.Near
        sformatS.LineAlignment = Drawing.StringAlignment.Far
        Dim D2Dtesto As New D2DText(" ", New Font("Tahoma", 10), P11, sformatS, TestoPattern)
        D2Dtesto.DoNotPrint = True
        mShapes.Add(D2Dtesto)


        ' Alpha 100 of 255 makes the square's fill a light gray about 39% opaque, so geometry
        ' under it stays visible.
        Dim brush = New System.Drawing.SolidBrush(Color.FromArgb(100, 200, 200, 200))

        Pattern = New DesignPattern(StagePen, StagePen, StagePen, brush, brush, brush)

        Dim D2DRectangle As New D2DRectangle(Ox, Oy, D_R, D_R, Pattern)
        D2DRectangle.DoNotPrint = True
        mShapes.Add(D2DRectangle)

    End Sub
End Class
End Namespace
