' Adds a measured segment to a Shape. Disegna puts a line between two points, a text with its
' length in metres and its angle, and H1 and H2 labels at the ends, all flagged DoNotExport. Fonts
' and StringFormat objects live in Shared fields, built on first request and then handed to every
' caller. One such caller is drawPianoDiTaglio, which asks for the names font at a fixed scale of
' 100. The names font has a single cached slot, so callers using scales far apart keep rebuilding
' it.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Entities.Common
Imports WW.Cad.Model.Entities
Imports WW.Cad.Base
Imports Kaliko.ImageLibrary

Namespace TERMOLOG.IG.Disegno
Public Class DrawDeformer
    Inherits Bralerex.XCAD2D.D2D.Entities.Shape

    ''' <summary>
    ''' Font heights in millimetres per unit of scala; at scala 100 they give 3 mm and 4.5 mm.
    ''' </summary>
    Const dimen As Single = 0.03
    Const dimenBottone As Single = 0.045

    ''' <summary>
    ''' Height of the font last built by each font getter, compared with the requested height to
    ''' decide whether to rebuild.
    ''' </summary>
    Shared pLastDimen As Single
    Shared pLastDimenBottone As Single
    Shared pfontNomi As Font
    Shared pfontBottone As Font
    ''' <summary>
    ''' Each getter below builds its format once with the alignments it sets and returns that same
    ''' instance afterwards, so a caller that changes one changes it for every other caller.
    ''' </summary>
    Shared fsCF As StringFormat
    Shared fsCN As StringFormat
    Shared fsCC As StringFormat

    Shared fsLF As StringFormat
    Shared fsLN As StringFormat
    Shared fsLC As StringFormat

    Shared fsRF As StringFormat
    Shared fsRN As StringFormat
    Shared fsRC As StringFormat

    Public Shared Function getFsCF() As StringFormat
        If fsCF Is Nothing Then
            fsCF = New StringFormat
            fsCF.Alignment = StringAlignment.Center
            fsCF.LineAlignment = StringAlignment.Far
        End If
        Return fsCF
    End Function
    Public Shared Function getfsCN() As StringFormat
        If fsCN Is Nothing Then
            fsCN = New StringFormat
            fsCN.Alignment = StringAlignment.Center
            fsCN.LineAlignment = StringAlignment.Near
        End If
        Return fsCN
    End Function
    Public Shared Function getFsCC() As StringFormat
        If fsCC Is Nothing Then
            fsCC = New StringFormat
            fsCC.Alignment = StringAlignment.Center
            fsCC.LineAlignment = StringAlignment.Center
        End If
        Return fsCC
    End Function
    Public Shared Function getfsLF() As StringFormat
        If fsLF Is Nothing Then
            fsLF = New StringFormat
            fsLF.Alignment = StringAlignment.Near
            fsLF.LineAlignment = StringAlignment.Far
        End If
        Return fsLF
    End Function
    Public Shared Function getfsLN() As StringFormat
        If fsLN Is Nothing Then
            fsLN = New StringFormat
            fsLN.Alignment = StringAlignment.Near
            fsLN.LineAlignment = StringAlignment.Near
        End If
        Return fsLN
    End Function
    Public Shared Function getfsLC() As StringFormat
        If fsLC Is Nothing Then
            fsLC = New StringFormat
            fsLC.Alignment = StringAlignment.Near
            fsLC.LineAlignment = StringAlignment.Center
        End If
        Return fsLC
    End Function
    Public Shared Function getfsRF() As StringFormat
        If fsRF Is Nothing Then
            fsRF = New StringFormat
            fsRF.Alignment = StringAlignment.Far
            fsRF.LineAlignment = StringAlignment.Far
        End If
        Return fsRF
    End Function
    Public Shared Function getfsRN() As StringFormat
        If fsRN Is Nothing Then
            fsRN = New StringFormat
            fsRN.Alignment = StringAlignment.Far
            fsRN.LineAlignment = StringAlignment.Near
        End If
        Return fsRN
    End Function
    Public Shared Function getfsRC() As StringFormat
        If fsRC Is Nothing Then
            fsRC = New StringFormat
            fsRC.Alignment = StringAlignment.Far
            fsRC.LineAlignment = StringAlignment.Center
        End If
        Return fsRC
    End Function

    ''' <summary>
    ''' Rebuilds the Shared Arial font only when the requested height dimen*scala differs from the
    ''' cached one by more than 0.1 mm. After scala 100 (3 mm), scala 102 (3.06 mm) reuses it and
    ''' scala 110 (3.3 mm) replaces it. Under On Error Resume Next, a failed construction such as a
    ''' non-positive height leaves the field Nothing and returns Nothing.
    ''' </summary>
    Shared Function GetFontNomi(ByVal scala As Single) As Font

        On Error Resume Next
        If Math.Abs(pLastDimen - dimen * scala) > 0.1 Then pfontNomi = Nothing
        If pfontNomi Is Nothing Then
            pfontNomi = New Font("Arial", dimen * scala, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Millimeter)
            pLastDimen = pfontNomi.Size
        End If
        Return pfontNomi
    End Function
    ''' <summary>
    ''' Same caching rule for the Wingdings font of height dimenBottone*scala, with its own size and
    ''' font fields.
    ''' </summary>
    Shared Function GetFontBottone(ByVal scala As Single) As Font

        On Error Resume Next
        If Math.Abs(pLastDimenBottone - dimenBottone * scala) > 0.1 Then pfontBottone = Nothing
        If pfontBottone Is Nothing Then
            pfontBottone = New Font("Wingdings", dimenBottone * scala, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Millimeter)
            pLastDimenBottone = pfontBottone.Size
        End If
        Return pfontBottone
    End Function

    Property Grafica() As TERMOLOG.Archivi.ElementiGrafici.Primitiva

    ''' <summary>
    ''' Adds the segment line to mShapes, using Grafica's line colour and width, plus one when
    ''' Marcato. It then adds the measure text and the end labels, and On Error Resume Next lets
    ''' later shapes be added after a failed step.
    ''' </summary>
    Public Sub Disegna(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal spessore As Single, ByVal scala As Single, Optional ByVal Testo As String = "", Optional ByVal Marcato As Boolean = False)
        On Error Resume Next
        Dim sp As Integer
        If Marcato Then sp = 1

        Dim p As Pen = New Pen(Grafica.Linea.Color, Grafica.Linea.Width + sp)

        Dim patLinea As New DesignPattern(p, DesignPattern.GetDefaultPenSel, Grafica.Linea, Grafica.BrushInterno, DesignPattern.GetDefaultBrushSel, Grafica.BrushInterno)

        Dim p1 As New D2DPoint(x1, y1, patLinea)
        Dim p2 As New D2DPoint(x2, y2, patLinea)
        Dim l As New D2DLine(p1, p2, patLinea)
        l.PenWidth = 15
        l.Sensibile = True
        l.DoNotExport = True
        Me.mShapes.Add(l)

        Dim pT As D2DPoint
        Dim txt As D2DText
        Dim strgFormat As StringFormat = New StringFormat
        Dim Teta As Single
        ' Atan of the slope keeps the angle between -90 and 90 degrees for either direction. A
        ' vertical segment gets plus or minus 90 by the sign of dy, and a zero-length one gets 0,
        ' which skips every rotation below.
        If x2 - x1 <> 0 Then
            Teta = CSng(Math.Atan((y2 - y1) / (x2 - x1)) * 180 / Math.PI)
        Else
            Teta = 90 * Math.Sign(y2 - y1)
        End If
        pT = New D2DPoint((x1 + x2) / 2, (y1 + y2) / 2, DesignPattern.GetDefaultPatternTestoTrasp)
        strgFormat = New StringFormat
        strgFormat.Alignment = StringAlignment.Center
        strgFormat.LineAlignment = StringAlignment.Far

        ' Length divided by scala with two decimals, then the negated angle: from (0,0) to
        ' (100,100) at scala 100 this reads 1.41 m ; -45.0° with the current culture's separators.
        Dim t As String = (Math.Sqrt((x2 - x1) ^ 2 + (y2 - y1) ^ 2) / scala).ToString("N2") & " m"
        If Teta <> 0 Then t &= " ; " & (-Teta).ToString("N1") & "°"
        ' The measure text appears only for a positive scala. When x decreases along the segment
        ' it anchors Near instead of Far, flipping which side of the midpoint it sits on, and
        ' Testo follows the measure with no separator.
        If scala > 0 Then
            If x2 - x1 < 0 Then strgFormat.LineAlignment = StringAlignment.Near
            t &= Testo
            txt = New D2DText(t, GetFontNomi(scala), pT, strgFormat, DesignPattern.GetDefaultPatternTestoTrasp)
            txt.Sensibile = False
            txt.DoNotExport = True
            Me.mShapes.Add(txt)
            If Teta <> 0 Then
                Dim ta As New RotationFromPoint(Teta, pT.X, pT.Y, nmDesigner2DStatus.e2DSelected, 0)
                txt.ApplyTransformation(ta)
            End If
        End If

        ' The end labels are added at any scale, share one centred Near format and each rotate by
        ' the same angle about its own end point.
        t = "H1"
        strgFormat = New StringFormat
        strgFormat.Alignment = StringAlignment.Center
        strgFormat.LineAlignment = StringAlignment.Near
        pT = New D2DPoint(x1, y1, DesignPattern.GetDefaultPatternTestoTrasp)
        txt = New D2DText(t, GetFontNomi(scala), pT, strgFormat, DesignPattern.GetDefaultPatternTestoTrasp)
        txt.Sensibile = False
        txt.DoNotExport = True
        Me.mShapes.Add(txt)
        If Teta <> 0 Then
            Dim ta As New RotationFromPoint(Teta, pT.X, pT.Y, nmDesigner2DStatus.e2DSelected, 0)
            txt.ApplyTransformation(ta)
        End If
        t = "H2"
        pT = New D2DPoint(x2, y2, DesignPattern.GetDefaultPatternTestoTrasp)
        txt = New D2DText(t, GetFontNomi(scala), pT, strgFormat, DesignPattern.GetDefaultPatternTestoTrasp)
        txt.Sensibile = False
        txt.DoNotExport = True
        Me.mShapes.Add(txt)
        If Teta <> 0 Then
            Dim ta As New RotationFromPoint(Teta, pT.X, pT.Y, nmDesigner2DStatus.e2DSelected, 0)
            txt.ApplyTransformation(ta)
        End If

    End Sub
End Class
End Namespace
