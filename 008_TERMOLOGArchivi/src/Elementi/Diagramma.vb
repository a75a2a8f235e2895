' Describes an XY diagram: two axes, a background style and a list of dispersions. Each dispersion
' carries up to four point series, each with its own style and fill flag. Bounds scans every
' series of every dispersion to find the rectangle that encloses all points. Grafica bundles line,
' font, number format and fill settings and is shared by the diagram and the series.
Imports System.Drawing
Imports Syncfusion.Grid.Windows
Imports Syncfusion.GridHelperClasses.Windows

Namespace Elementi
    Public Class Diagramma
        Public AsseX As New Asse
        Public AsseY As New Asse

        Public Dispersioni As New List(Of DispersioneXY)
        Public Grafica As New Grafica(Color.Silver, 1)


        ''' <summary>
        ''' The extremes start inverted, so the first point sets all four at once. Points (1,2) and
        ''' (4,8) give RectangleF(1, 2, 3, 6), and a single point (3,5) gives a zero-size rectangle
        ''' at (3,5).
        ''' </summary>
        Public Function Bounds() As RectangleF
            On Error Resume Next

            Dim Xmax As Single = Single.MinValue
            Dim Ymax As Single = Single.MinValue
            Dim Xmin As Single = Single.MaxValue
            Dim YMin As Single = Single.MaxValue

            For Each d In Dispersioni
                For i = 0 To d.Punti.Count - 1
                    Xmax = Math.Max(Xmax, d.Punti(i).X)
                    Ymax = Math.Max(Ymax, d.Punti(i).Y)
                    Xmin = Math.Min(Xmin, d.Punti(i).X)
                    YMin = Math.Min(YMin, d.Punti(i).Y)
                Next
                For i = 0 To d.Punti2.Count - 1
                    Xmax = Math.Max(Xmax, d.Punti2(i).X)
                    Ymax = Math.Max(Ymax, d.Punti2(i).Y)
                    Xmin = Math.Min(Xmin, d.Punti2(i).X)
                    YMin = Math.Min(YMin, d.Punti2(i).Y)
                Next
                For i = 0 To d.Punti3.Count - 1
                    Xmax = Math.Max(Xmax, d.Punti3(i).X)
                    Ymax = Math.Max(Ymax, d.Punti3(i).Y)
                    Xmin = Math.Min(Xmin, d.Punti3(i).X)
                    YMin = Math.Min(YMin, d.Punti3(i).Y)
                Next
                For i = 0 To d.Punti4.Count - 1
                    Xmax = Math.Max(Xmax, d.Punti4(i).X)
                    Ymax = Math.Max(Ymax, d.Punti4(i).Y)
                    Xmin = Math.Min(Xmin, d.Punti4(i).X)
                    YMin = Math.Min(YMin, d.Punti4(i).Y)
                Next
            Next
            ' Any point updates all four extremes together, so with no points at all every extreme
            ' is reset and the result is (0,0,0,0).
            If Xmax = Single.MinValue Then
                Xmax = 0
            End If
            If Ymax = Single.MinValue Then
                Ymax = 0
            End If
            If Xmin = Single.MaxValue Then
                Xmin = 0
            End If
            If YMin = Single.MaxValue Then
                YMin = 0
            End If

            Return New RectangleF(Xmin, YMin, Xmax - Xmin, Ymax - YMin)

        End Function
    End Class

    ''' <summary>
    ''' Holds four parallel series, each paired with its own Grafica (black, royal blue, red,
    ''' orange) and Filla flag. All fill flags default to True, while MostraPunti defaults to False.
    ''' </summary>
    Public Class DispersioneXY

        Public Punti As New List(Of PointF)
        Public Punti2 As New List(Of PointF)
        Public Punti3 As New List(Of PointF)
        Public Punti4 As New List(Of PointF)

        Public Grafica As New Grafica(Color.Black, 1)
        Public Grafica2 As New Grafica(Color.RoyalBlue, 1)
        Public Grafica3 As New Grafica(Color.Red, 1)
        Public Grafica4 As New Grafica(Color.Orange, 1)
        Public MostraPunti As Boolean
        Public Filla As Boolean = True
        Public Filla2 As Boolean = True
        Public Filla3 As Boolean = True
        Public Filla4 As Boolean = True

    End Class

    ''' <summary>
    ''' Defaults to a solid black line of thickness 1; the constructor sets color, thickness and an
    ''' optional dash style.
    ''' </summary>
    Public Class Grafica
        Property Colore As Color = Color.Black
        Property ColoreFont As Color = Color.Black
        Property Spessore As Single = 1
        Property Stile As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
        ''' <summary>
        ''' A .NET numeric format string: 1234.5 shows as "1,234.50", with separators taken from the
        ''' current culture.
        ''' </summary>
        Property FormatoNumeri As String = "#,##0.00"
        ''' <summary>
        ''' Each instance creates its own Font object.
        ''' </summary>
        Property Fonto As New Drawing.Font("Tahoma", 5.5F)
        Property Campito As Boolean = False
        Property ColoreCampitura1 As Color = Color.White
        Property ColoreCampitura2 As Color = Color.Silver

        Sub New()

        End Sub

        Sub New(Colo As Color, Spe As Single, Optional Sti As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid)
            Me.Colore = Colo
            Me.Spessore = Spe
            Me.Stile = Sti

        End Sub
    End Class

End Namespace
