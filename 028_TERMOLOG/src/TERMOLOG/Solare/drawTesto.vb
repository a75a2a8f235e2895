' Places one text entity in a drawing. The caller sets Colore and Scala, and Crea then builds a
' pen and brush from Colore and takes the font from DrawDeformer.GetFontNomi(Scala). It anchors
' the text at (Ox, Oy) with the given alignments and, when Angolo is not zero, rotates it about
' that same point.
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Namespace TERMOLOG.Solare
Public Class drawTesto
    Inherits Shape
    Public Scala As Single
    Public Property Colore As Drawing.Color

    Public Sub New()
        MyBase.New()
        ' These are the defaults Crea uses when the caller sets nothing: font scale 1 and black
        ' text.
        Scala = 1
        Colore = Color.Black


    End Sub


    Public Sub Crea(ByVal Ox As Single, ByVal Oy As Single, ByVal Testo As String, ByVal AlignH As StringAlignment, AlignV As StringAlignment, Optional ByVal Angolo As Single = 0, Optional marcato As Boolean = False)
        On Error Resume Next
        Dim Pen = New System.Drawing.Pen(Colore, 1)
        Dim Brush = New System.Drawing.SolidBrush(Colore)
        Dim Pattern = New DesignPattern(Pen, Pen, Pen, Brush, Brush, Brush)
        Dim StringFormat = New StringFormat
        StringFormat.Alignment = AlignH
        StringFormat.LineAlignment = AlignV
        Dim D2DText As D2DText
        If marcato Then
            D2DText = New D2DText(Testo, TERMOLOG.IG.Disegno.DrawDeformer.GetFontNomi(Scala), New D2DPoint(Ox, Oy, Pattern), StringFormat, Pattern)
        Else
            D2DText = New D2DText(Testo, TERMOLOG.IG.Disegno.DrawDeformer.GetFontNomi(Scala), New D2DPoint(Ox, Oy, Pattern), StringFormat, Pattern)
        End If

        mShapes.Add(D2DText)
        If Angolo <> 0 Then
            Dim R = New RotationFromPoint(Angolo, Ox, Oy, nmDesigner2DStatus.NotVisible, 0)
            D2DText.ApplyTransformation(R)

        End If
    End Sub

    ''' <summary>As Crea, with the font scale given here (the IG's drawing tables write at the building's scale).</summary>
    Public Sub CreaFontScala(ByVal Ox As Single, ByVal Oy As Single, ByVal Testo As String, ByVal AlignH As StringAlignment, AlignV As StringAlignment, ByVal ScalaFont As Single, Optional ByVal Angolo As Single = 0)
        ' Scala keeps ScalaFont after this call, so later Crea calls on the same object use it
        ' too; marcato is left at its default of False.
        Scala = ScalaFont
        Crea(Ox, Oy, Testo, AlignH, AlignV, Angolo)
    End Sub

End Class
End Namespace
