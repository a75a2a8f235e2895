' Provides the shared helpers of a 2D designer: enums for modes and edit states, string keys for
' handles and XML names, degree-based geometry, snapping of an offset applied to a set of points,
' hex colour text, and typed XML attribute readers. Nothing here holds state, and each function
' works only from its arguments. Geometry flows from GetVettore through GetIpotenusa, GetAngle,
' CorrectAngle and GradiToRadianti. Snapping flows from ApplyHorizontalSnap or ApplyVerticalSnap
' into CheckDistance. Colours go out through ColorToString and come back through ReadAttributes,
' StringToColor, HexToByte and GetByteDigit. Most functions catch any exception and rethrow a
' plain Exception whose message starts with a method name.
Imports System.Xml

Namespace Entities
Public Class Common

#Region "Enums"
    ''' <summary>
    ''' Stored as Byte, so values must stay within 0 to 255; the members run 0 to 3 in declaration
    ''' order.
    ''' </summary>
    Public Enum nmDesignerMode As Byte
        Design = 0
        StoringClick = 1
        Pan = 2
        Zoom = 3
    End Enum

    ''' <summary>
    ''' Each value is ten times the previous one, with mm as 1, so the ratio of two members gives
    ''' their relative size: km / cm is 1000000 / 10 = 100000.
    ''' </summary>
    Public Enum nmScaleUnit As Integer
        mm = 1
        cm = 10
        dc = 100
        mt = 1000
        dm = 10000
        hm = 100000
        km = 1000000
    End Enum

    ''' <summary>
    ''' Members without an explicit value are numbered from 0 in order, which puts Normal at 0 and
    ''' Scaling at 17; the explicit numbers below pick up at 18, so inserting or reordering a member
    ''' above Scaling would shift the implicit values into collision with the explicit ones.
    ''' </summary>
    Public Enum nmDesigner2DStatus As Byte
        Normal
        Selecting
        Moving
        Deforming
        StretchingNordOvest
        StretchingNord
        StretchingNordEst
        StretchingOvest
        MovingCenter
        StretchingEst
        StretchingSudOvest
        StretchingSud
        StretchingSudEst
        Rotating
        PressingButton
        MovingMagnetic
        ShouldStart
        Scaling
        ' named by part 016 (IG)
        dstatRotate = 18
        e2DSelected = 19
        MULTISELECT = 20
        nmDoRotSelEn = 21
        RestoreEditMode = 22
        RotatingEntity = 23
        Rotation = 24
        RotationByPoint = 25
        ruotaOB = 26
        ' named by part 028 (Solare)
        RotationPoint = RotationByPoint
        NotVisible = 27
    End Enum

    Public Enum nmScrollMode As Byte
        Zoom
        Pan
        ' named by part 016 (IG)
        PageToPage = 2
        ' named by part 028 (solar)
        FocusOnMouse = 3
        Factor = 4
    End Enum

    Public Enum nmGroupMode As Byte
        CanGroup
        CanUngroup
        CannotDoNothing
    End Enum

    Public Enum nmScaleType As Byte
        ScaleOnlyX
        ScaleOnlyY
        ScaleBothByX
        ScaleBothByY
        ScaleBoth
    End Enum

    ''' <summary>
    ''' ApplyHorizontalSnap collects only Vertical lines and ApplyVerticalSnap only Horizontal ones,
    ''' because a vertical line fixes an X position and a horizontal one fixes a Y.
    ''' </summary>
    Public Enum nmMagneticLineType As Byte
        Horizontal
        Vertical
    End Enum


#End Region

#Region "Costanti"

    ''' <summary>
    ''' Several keys share their text with XML names below; for example K_NORD and XML_NORD are both
    ''' "NORD", so a string match alone cannot tell which family a value came from.
    ''' </summary>
    Public Const K_ROTATEPOINT As String = "ROTATEPOINT"
    Public Const K_CENTER As String = "CENTER"
    Public Const K_FIXCENTER As String = "FIXCENTER"
    Public Const K_NORD As String = "NORD"
    Public Const K_NORDEST As String = "NORDEST"
    Public Const K_NORDOVEST As String = "NORDOVEST"
    Public Const K_EST As String = "EST"
    Public Const K_OVEST As String = "OVEST"
    Public Const K_SUD As String = "SUD"
    Public Const K_SUDOVEST As String = "SUDOVEST"
    Public Const K_SUDEST As String = "SUDEST"
    Public Const K_BTGROUP As String = "GROUP"
    Public Const K_BTUNGROUP As String = "UNGROUP"
    Public Const K_CLONED As String = "_CLONED"

    ''' <summary>
    ''' These texts are the names looked up in XML; when read through the ReadAttributes overloads
    ''' they arrive as piName, so changing one means attributes saved under the old text are
    ''' reported as not found or read as a default.
    ''' </summary>
    Public Const XML_ROOT As String = "DESIGNER2D"
    Public Const XML_LAYER As String = "LAYER"
    Public Const XML_LAYERS As String = "LAYERS"
    Public Const XML_SHAPE As String = "SHAPE"
    Public Const XML_SHAPES As String = "SHAPES"
    Public Const XML_CONFIGURATION As String = "CONFIGURATION"
    Public Const XML_LINE As String = "LINE"
    Public Const XML_POINT As String = "POINT"
    Public Const XML_LINES As String = "LINES"
    Public Const XML_POINTS As String = "POINTS"
    Public Const XML_LEFTPOINT As String = "LEFTPOINT"
    Public Const XML_RIGHTPOINT As String = "RIGHTPOINT"
    Public Const XML_SPLINE As String = "SPLINE"
    Public Const XML_SPLINES As String = "SPLINES"
    Public Const XML_SPLINEPOINT As String = "SPLINEPOINT"
    Public Const XML_POLYLINES As String = "POLYLINES"
    Public Const XML_POLYLINE As String = "POLYLINE"
    Public Const XML_POLYPOINT As String = "POLYPOINT"
    Public Const XML_RECTANGLEPOINT As String = "RECTANGLEPOINT"
    Public Const XML_ELLIPSEPOINT As String = "ELLIPSEPOINT"
    Public Const XML_NORD As String = "NORD"
    Public Const XML_SUD As String = "SUD"
    Public Const XML_EST As String = "EST"
    Public Const XML_OVEST As String = "OVEST"
    Public Const XML_D2DTEXTS As String = "D2DTEXTS"
    Public Const XML_D2DTEXT As String = "D2DTEXT"
    Public Const XML_TEXT As String = "TEXT"
    Public Const XML_FONT As String = "FONT"
    Public Const XML_SIZE As String = "SIZE"
    Public Const XML_FAMILYNAME As String = "FAMILYNAME"
    Public Const XML_FONTSTYLE As String = "FONTSTYLE"
    Public Const XML_TEXTALIGN As String = "TEXTALIGN"
    Public Const XML_DRAWPOINT As String = "DRAWPOINT"
    Public Const XML_ROTATEPOINTA As String = "ROTATEPOINTA"
    Public Const XML_ROTATEPOINTB As String = "ROTATEPOINTB"
    Public Const XML_RECTANGLES As String = "RECTANGLES"
    Public Const XML_RECTANGLE As String = "RECTANGLE"
    Public Const XML_ELLIPSES As String = "ELLIPSES"
    Public Const XML_ELLIPSE As String = "ELLIPSE"
    Public Const XML_WIDTH As String = "WIDTH"
    Public Const XML_HEIGHT As String = "HEIGHT"
    Public Const XML_ID As String = "ID"
    Public Const XML_X As String = "X"
    Public Const XML_Y As String = "Y"
    Public Const XML_NAME As String = "NAME"
    Public Const XML_VISIBLE As String = "VISIBLE"
    Public Const XML_SELECTED As String = "SELECTED"
    Public Const XML_CLOSED As String = "CLOSED"
    Public Const XML_EDITABLE As String = "EDITABLE"
    Public Const XML_PAPERWIDTH As String = "PAPERWIDTH"
    Public Const XML_PAPERHEIGHT As String = "PAPERHEIGHT"
    Public Const XML_SCALEFACTOR As String = "SCALEFACTOR"
    Public Const XML_SCROLLFACTOR As String = "SCROLLFACTOR"
    Public Const XML_SCALEUNIT As String = "SCALEUNIT"
    Public Const XML_RULESTEP As String = "RULESTEP"
    Public Const XML_MARGINX As String = "MARGINX"
    Public Const XML_MARGINY As String = "MARGINY"
    Public Const XML_SHOWRULELINE As String = "SHOWRULELINE"
    Public Const XML_DESIGNPATTERN As String = "DESIGNPATTERN"
    Public Const XML_COLOR As String = "COLOR"
    Public Const XML_FORECOLOR As String = "FORECOLOR"
    Public Const XML_BACKCOLOR As String = "BACKCOLOR"
    Public Const XML_PENWIDTH As String = "PENWIDTH"
    Public Const XML_BRUSHTYPE As String = "BRUSHTYPE"
    Public Const XML_SOLIDBRUSH As String = "SOLIDBRUSH"
    Public Const XML_HATCHBRUSH As String = "HATCHBRUSH"
    Public Const XML_HATCHSTYLE As String = "HATCHSTYLE"
    Public Const XML_POLYPATTERN As String = "POLYPATTERN"
    Public Const XML_NORMALPEN As String = "NORMALPEN"
    Public Const XML_SELECTEDPEN As String = "SELECTEDPEN"
    Public Const XML_GHOSTPEN As String = "GHOSTPEN"
    Public Const XML_PRINTONPAPERPEN As String = "PRINTONPAPERPEN"
    Public Const XML_NORMALFILLER As String = "NORMALFILLER"
    Public Const XML_SELECTEDFILLER As String = "SELECTEDFILLER"
    Public Const XML_GHOSTFILLER As String = "GHOSTFILLER"
    Public Const XML_PRINTONPAPERFILLER As String = "PRINTONPAPERFILLER"
    Public Const XML_INDEXPOINT As String = "INDEXPOINT"
    Public Const XML_PEN As String = "PEN"
    Public Const XML_BRUSH As String = "BRUSH"
    Public Const XML_CANDEFORMINGHORIZONTAL As String = "CANDEFORMINGHORIZONTAL"
    Public Const XML_CANDEFORMINGVERTICAL As String = "CANDEFORMINGVERTICAL"
    Public Const XML_CANROTATE As String = "CANROTATE"
    Public Const XML_CANSTRETCHEST As String = "CANSTRETCHEST"
    Public Const XML_CANSTRETCHNORD As String = "CANSTRETCHNORD"
    Public Const XML_CANSTRETCHNORDEST As String = "CANSTRETCHNORDEST"
    Public Const XML_CANSTRETCHNORDOVEST As String = "CANSTRETCHNORDOVEST"
    Public Const XML_CANSTRETCHOVEST As String = "CANSTRETCHOVEST"
    Public Const XML_CANSTRETCHSUD As String = "CANSTRETCHSUD"
    Public Const XML_CANSTRETCHSUDEST As String = "CANSTRETCHSUDEST"
    Public Const XML_CANSTRETCHSUDOVEST As String = "CANSTRETCHSUDOVEST"
    Public Const XML_DRAWINGWHENNOTSELECTED As String = "DRAWINGWHENNOTSELECTED"
    Public Const XML_DRAWSTYLE As String = "DRAWSTYLE"
    Public Const XML_DRAWREGION As String = "DRAWREGION"
    Public Const XML_ROTATION As String = "ROTATION"
    Public Const XML_DELTAX As String = "DELTAX"
    Public Const XML_DELTAY As String = "DELTAY"
    Public Const XML_REGIONPOINTCOLLECTION As String = "REGIONPOINTCOLLECTION"
    Public Const XML_REGIONPOINT As String = "REGIONPOINT"
    Public Const XML_D2DSHAPEBASECOLLECTION As String = "D2DSHAPEBASECOLLECTION"

#End Region

    ''' <summary>
    ''' Converts degrees to radians; the product is computed in Double and narrowed to Single, so
    ''' 180 gives about 3.141593.
    ''' </summary>
    Public Shared Function GradiToRadianti(ByVal piAngle As Single) As Single
        Return piAngle * Math.PI / 180
    End Function

    ''' <summary>
    ''' Returns the signed length of the segment from start to stop projected onto the direction
    ''' piReferAngle, with angles in the convention of GetAngle. For start (0,0) and stop (10,0),
    ''' the length is 10 and GetAngle gives 90. With piReferAngle 90 the difference is 0 and the
    ''' result is 10. With 0 it is 90 and the result is about 0. With 270 the difference -180 is
    ''' corrected to 180, giving -10.
    ''' </summary>
    Public Shared Function GetVettore(ByVal piStartX As Single, ByVal piStartY As Single, _
                                     ByVal piStopX As Single, ByVal piStopY As Single, _
                                     ByVal piReferAngle As Single) As Single
        Try
            Dim cmpIpotenusa As Single
            Dim cmpFinalAngle As Single
            Dim cmpCompensateAngle As Single
            Dim cmpResult As Single

            ' The length uses start minus stop while the angle uses stop minus start; squaring
            ' hides the sign for the length, but the angle must point from start to stop or the
            ' result flips sign. Equal points give length 0 and GetAngle's fall-through 0, so the
            ' result is 0.
            cmpIpotenusa = Common.GetIpotenusa(piStartX - piStopX, piStartY - piStopY)
            cmpFinalAngle = Common.CorrectAngle(Common.GetAngle(New PointF(piStopX - piStartX, piStopY - piStartY)))
            cmpCompensateAngle = Common.CorrectAngle(cmpFinalAngle - piReferAngle)
            cmpResult = cmpIpotenusa * Math.Cos(Common.GradiToRadianti(cmpCompensateAngle))

            Return cmpResult
        Catch ex As Exception
            ' Rethrows as a plain Exception whose message carries the method name, so nested
            ' failures read as a chain such as "Common.GetVettore: Common.GetAngle: ..."; the
            ' original exception type is not kept, so callers can tell failures apart only by
            ' message.
            Throw New Exception("Common.GetVettore: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Length of the hypotenuse from two legs; the sign of each leg does not matter since both are
    ''' squared, e.g. 3 and -4 give 5.
    ''' </summary>
    Public Shared Function GetIpotenusa(ByVal piCatetoA As Single, ByVal piCatetoB As Single) As Single
        Try
            Return Math.Sqrt(piCatetoA ^ 2 + piCatetoB ^ 2)
        Catch ex As Exception
            Throw New Exception("Common.GetIpotenusa: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Euclidean distance between two points, e.g. (1,1) to (4,5) is 5; failures carry the prefix
    ''' "Common.Distanza".
    ''' </summary>
    Public Shared Function GetDistanza(ByVal Da As PointF, ByVal A As PointF) As Single
        Try
            Return Math.Sqrt((Da.X - A.X) ^ 2 + (Da.Y - A.Y) ^ 2)
        Catch ex As Exception
            Throw New Exception("Common.Distanza: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Shifts an angle by at most one turn: values from 360 up lose 360 and negatives gain 360, so
    ''' the result lies in 0 up to 360 only for inputs from -360 up to 720. Examples: 405 gives 45,
    ''' 360 gives 0, -90 gives 270, 800 gives 440.
    ''' </summary>
    Public Shared Function CorrectAngle(ByVal piAngle As Single) As Single
        Try
            Dim cmpResult As Single

            cmpResult = piAngle

            If piAngle >= 360 Then
                cmpResult = piAngle - 360
            ElseIf piAngle < 0 Then
                cmpResult = piAngle + 360
            End If

            Return cmpResult
        Catch ex As Exception
            Throw New Exception("Common.CorrectAngle: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns the direction of a vector in degrees, with 0 (or 360) pointing along negative Y and
    ''' angles growing toward positive X: (0,-1) gives 360, (1,0) 90, (0,1) 180, (-1,0) 270. Each
    ''' quadrant branch adds a base to an arcsine or arccosine of |Y| over the length, and the
    ''' branch for positive X with negative Y returns 360 to 450, so callers pass the result through
    ''' CorrectAngle.
    ''' </summary>
    Public Shared Function GetAngle(ByVal piPointF As PointF) As Single
        Try

            Dim cmpIpotenusa As Double

            cmpIpotenusa = Math.Sqrt((piPointF.X ^ 2) + (piPointF.Y ^ 2))

            ' For (1,1), the arcsine of 1/sqrt(2) is 45 degrees, plus 90, giving 135; for (-1,1)
            ' the next branch gives 45 + 90 + 90 = 225, and for (-1,-1) 45 + 180 + 90 = 315.
            If piPointF.X > 0 And piPointF.Y > 0 Then
                Return CSng(Math.Asin(Math.Abs(piPointF.Y) / cmpIpotenusa) * 180 / Math.PI) + 90
            ElseIf piPointF.X < 0 And piPointF.Y > 0 Then
                Return CSng(Math.Acos(Math.Abs(piPointF.Y) / cmpIpotenusa) * 180 / Math.PI + 90) + 90
            ElseIf piPointF.X < 0 And piPointF.Y < 0 Then
                Return CSng(Math.Asin(Math.Abs(piPointF.Y) / cmpIpotenusa) * 180 / Math.PI + 180) + 90
            ElseIf piPointF.X > 0 And piPointF.Y < 0 Then
                Return CSng(Math.Acos(Math.Abs(piPointF.Y) / cmpIpotenusa) * 180 / Math.PI + 270) + 90
            ElseIf piPointF.X > 0 And piPointF.Y = 0 Then
                Return 90
            ElseIf piPointF.X = 0 And piPointF.Y > 0 Then
                Return 180
            ElseIf piPointF.X < 0 And piPointF.Y = 0 Then
                Return 270
            ElseIf piPointF.X = 0 And piPointF.Y < 0 Then
                Return 360
            End If

        Catch ex As Exception
            Throw New Exception("Common.GetAngle: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Midpoint of a rectangle from its corner and size, e.g. X 10, Y 20, width 40, height 60 gives
    ''' (30, 50); negative sizes give a point on the other side of X, Y.
    ''' </summary>
    Public Shared Function GetCenter(ByVal piRecteangle As RectangleF) As PointF
        Try
            Return New PointF(piRecteangle.X + piRecteangle.Width / 2, piRecteangle.Y + piRecteangle.Height / 2)
        Catch ex As Exception
            Throw New Exception("Common.GetCenter: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Treats two values as equal when they differ by less than 0.001, so 1.0 and 1.0005 match but
    ''' 1.0 and 1.002 do not; the test is symmetric but not transitive.
    ''' </summary>
    Public Shared Function IsEquals(ByVal piX As Single, ByVal piY As Single) As Boolean
        Try
            If Math.Abs(piX - piY) < 0.001F Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw New Exception("Common.IsEqual: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Rounds an angle to the nearest multiple of piSnapValue; a zero or negative snap returns the
    ''' input unchanged.
    ''' </summary>
    Public Shared Function ApplyAngleSnap(ByVal piOriginalValue As Single, ByVal piSnapValue As Integer) As Single
        Try
            If piSnapValue > 0 Then
                ' CInt rounds halves to the even integer, so with snap 15: 44 gives 44/15 = 2.93,
                ' rounded to 3, result 45; 22.5 gives 1.5, rounded to 2, result 30; 37.5 gives
                ' 2.5, also rounded to 2, result 30.
                Return CInt(piOriginalValue / piSnapValue) * piSnapValue
            Else
                Return piOriginalValue
            End If
        Catch ex As Exception
            Throw New Exception("Common.ApplyAngleSnap: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Adjusts an X offset so that one of the magnetic points, moved by it, lands on a grid column
    ''' or a vertical magnetic line when it comes within MagneticZone of one; otherwise the offset
    ''' is returned unchanged. Example: grid 0 to 100 step 10, zone 3, a point at X 12 and offset 7
    ''' give 19; the first candidate within 3 is 20, so the result is 20 - 12 = 8.
    ''' </summary>
    Public Shared Function ApplyHorizontalSnap(ByVal piOriginalValue As Single, ByVal piSnapArgs As SnapArgs) As Single
        Try

            Dim cmpArrayValidSnap As New List(Of Integer)
            Dim cmpResult As Single

            ' The grid is built only for a positive step, since a step of 0 would never advance
            ' the For loop; the loop counter is Integer, so grid columns sit at whole units from
            ' GridStartX up to PaperWidth inclusive.
            If piSnapArgs.HorizontalSnap > 0 Then
                For i As Integer = piSnapArgs.GridStartX To piSnapArgs.PaperWidth Step piSnapArgs.HorizontalSnap
                    cmpArrayValidSnap.Add(i)
                Next
            End If

            ' Magnetic line values are rounded to Integer by CInt and join the list after all grid
            ' columns, so a grid column wins over a line when both lie inside the zone.
            For i As Integer = 0 To piSnapArgs.LineInfo.Count - 1
                If piSnapArgs.LineInfo(i).LineType = nmMagneticLineType.Vertical Then
                    cmpArrayValidSnap.Add(CInt(piSnapArgs.LineInfo(i).Value))
                End If
            Next

            Dim cmpIndexPoint As Integer = -1
            Dim cmpIndex As Integer = -1
            Dim j As Integer = 0

            ' Points are tried in list order and the loop stops at the first point with a match,
            ' so earlier magnetic points take priority; with no magnetic points the offset is left
            ' as is.
            While j < piSnapArgs.MagneticPoints.Count And (cmpIndexPoint = -1 And cmpIndex = -1)
                Dim cmpValue As Single = piSnapArgs.MagneticPoints(j).X + piOriginalValue
                cmpIndex = CheckDistance(cmpValue, cmpArrayValidSnap, piSnapArgs.MagneticZone)
                If Not cmpIndex = -1 Then cmpIndexPoint = j
                j += 1
            End While

            If Not cmpIndex = -1 Then
                ' Subtracting the point's own X turns the matched absolute position back into an
                ' offset that puts that point exactly on the candidate.
                cmpResult = cmpArrayValidSnap(cmpIndex) - piSnapArgs.MagneticPoints(cmpIndexPoint).X
            Else
                cmpResult = piOriginalValue
            End If

            Return cmpResult

        Catch ex As Exception
            Throw New Exception("Common.ApplyHorizontalSnap: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns the index of the first value closer than piMagneticZone to piFinalValue, or -1 when
    ''' there is none; list order, not distance, decides between several values inside the zone.
    ''' </summary>
    Private Shared Function CheckDistance(ByVal piFinalValue As Single, _
                                         ByVal piMagneticValue As List(Of Integer), _
                                         ByVal piMagneticZone As Integer) As Integer
        Try
            Dim cmpResult As Integer = -1
            Dim i As Integer = 0
            While i < piMagneticValue.Count And cmpResult = -1
                ' The test is strict, so a distance equal to the zone does not snap, and a zone of
                ' 0 or less never snaps.
                If Math.Abs(piMagneticValue(i) - piFinalValue) < piMagneticZone Then
                    cmpResult = i
                End If
                i += 1
            End While
            Return cmpResult
        Catch ex As Exception
            Throw New Exception("Common.CheckDistance: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Same procedure as ApplyHorizontalSnap on the Y axis: grid rows from GridStartY to
    ''' PaperHeight, horizontal magnetic lines, and the Y of each magnetic point; the two must be
    ''' changed together to keep snapping consistent between axes.
    ''' </summary>
    Public Shared Function ApplyVerticalSnap(ByVal piOriginalValue As Single, ByVal piSnapArgs As SnapArgs) As Single
        Try

            Dim cmpArrayValidSnap As New List(Of Integer)
            Dim cmpResult As Single

            If piSnapArgs.VerticalSnap > 0 Then
                For i As Integer = piSnapArgs.GridStartY To piSnapArgs.PaperHeight Step piSnapArgs.VerticalSnap
                    cmpArrayValidSnap.Add(i)
                Next
            End If


            For i As Integer = 0 To piSnapArgs.LineInfo.Count - 1
                If piSnapArgs.LineInfo(i).LineType = nmMagneticLineType.Horizontal Then
                    cmpArrayValidSnap.Add(CInt(piSnapArgs.LineInfo(i).Value))
                End If
            Next

            Dim cmpIndexPoint As Integer = -1
            Dim cmpIndex As Integer = -1
            Dim j As Integer = 0

            While j < piSnapArgs.MagneticPoints.Count And (cmpIndexPoint = -1 And cmpIndex = -1)
                Dim cmpValue As Single = piSnapArgs.MagneticPoints(j).Y + piOriginalValue
                cmpIndex = CheckDistance(cmpValue, cmpArrayValidSnap, piSnapArgs.MagneticZone)
                If Not cmpIndex = -1 Then cmpIndexPoint = j
                j += 1
            End While

            If Not cmpIndex = -1 Then
                cmpResult = cmpArrayValidSnap(cmpIndex) - piSnapArgs.MagneticPoints(cmpIndexPoint).Y
            Else
                cmpResult = piOriginalValue
            End If

            Return cmpResult

        Catch ex As Exception
            Throw New Exception("Common.ApplyVerticalSnap: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Maps one hexadecimal character to 0 to 15 regardless of case; any other character matches no
    ''' Case and the function returns the default 0, so invalid digits count as zero instead of
    ''' failing.
    ''' </summary>
    Private Shared Function GetByteDigit(ByVal piDigit As String) As Integer
        Select Case piDigit.ToUpper
            Case "0"
                Return 0
            Case "1"
                Return 1
            Case "2"
                Return 2
            Case "3"
                Return 3
            Case "4"
                Return 4
            Case "5"
                Return 5
            Case "6"
                Return 6
            Case "7"
                Return 7
            Case "8"
                Return 8
            Case "9"
                Return 9
            Case "A"
                Return 10
            Case "B"
                Return 11
            Case "C"
                Return 12
            Case "D"
                Return 13
            Case "E"
                Return 14
            Case "F"
                Return 15
        End Select
    End Function

    ''' <summary>
    ''' Reads a hexadecimal string of any length into an Integer, not limited to one byte: "1F"
    ''' gives 15 + 1*16 = 31, and an empty string gives 0. Values beyond Integer range raise an
    ''' overflow, reported as a wrapped exception.
    ''' </summary>
    Public Shared Function HexToByte(ByVal piHex As String) As Integer
        Try

            Dim cmpResult As Integer = 0

            For i As Integer = 0 To piHex.Length - 1
                ' Walks from the rightmost character, giving the i-th character from the right the
                ' weight 16^i.
                cmpResult += CInt(16 ^ i) * GetByteDigit(piHex(piHex.Length - 1 - i))
            Next

            Return cmpResult

        Catch ex As Exception
            Throw New Exception("Common.HexToByte: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Reads the first six characters as RR, GG, BB hex pairs and builds an opaque colour: "FF8000"
    ''' gives 255, 128, 0. Text shorter than six characters makes Substring throw, and characters
    ''' after the sixth are ignored; two hex digits never exceed 255, so CByte cannot overflow here.
    ''' </summary>
    Public Shared Function StringToColor(ByVal piString As String) As System.Drawing.Color
        Try
            Dim cmpR As Byte = CByte(HexToByte(piString.Substring(0, 2)))
            Dim cmpG As Byte = CByte(HexToByte(piString.Substring(2, 2)))
            Dim cmpB As Byte = CByte(HexToByte(piString.Substring(4, 2)))
            Return Drawing.Color.FromArgb(cmpR, cmpG, cmpB)
        Catch ex As Exception
            Throw New Exception("Common.StringToColor: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Pads a one-character hex value with a leading zero so every channel takes two characters:
    ''' "5" becomes "05".
    ''' </summary>
    Private Shared Function HexToXMLString(ByVal piValue As String) As String
        Try
            If piValue.Length = 1 Then
                Return "0" & piValue
            Else
                Return piValue
            End If
        Catch ex As Exception
            Throw New Exception("Common.HexToXMLString: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes a colour as six upper-case hex characters in the RRGGBB form StringToColor reads,
    ''' e.g. 255, 128, 0 gives "FF8000"; alpha is not written, so a translucent colour comes back
    ''' opaque.
    ''' </summary>
    Public Shared Function ColorToString(ByVal piColor As System.Drawing.Color) As String
        Try
            Dim cmpR As String = HexToXMLString(Hex(piColor.R))
            Dim cmpG As String = HexToXMLString(Hex(piColor.G))
            Dim cmpB As String = HexToXMLString(Hex(piColor.B))

            Return (cmpR & cmpG & cmpB)
        Catch ex As Exception
            Throw New Exception("Common.ColorToString: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns an XML declaration followed by CRLF for callers building documents as text; it only
    ''' names utf-8, and the actual bytes depend on how the text is later written.
    ''' </summary>
    Public Shared Function GetXmlHeader() As String
        Return "<?xml version=""1.0"" encoding=""utf-8"" ?>" & vbCrLf
    End Function

    ''' <summary>
    ''' Boolean reader: a missing attribute throws when piInvokeExceptionIfNull is set; otherwise,
    ''' unlike the other overloads, it leaves the caller's value as it was, so callers can preset a
    ''' default.
    ''' </summary>
    Public Shared Sub ReadAttributes(ByVal piNode As XmlNode, ByVal piName As String, ByRef piReturnValue As Boolean, ByVal piInvokeExceptionIfNull As Boolean)
        Try
            If piNode.Attributes(piName) Is Nothing Then
                If piInvokeExceptionIfNull Then
                    ' Thrown inside the Try, so it reaches the caller as "Common.ReadAttributes:
                    ' Parameter NAME not found".
                    Throw New Exception("Parameter " & piName & " not found")
                Else
                    piReturnValue = piReturnValue
                End If
            Else
                ' Only a case-insensitive "True" gives True; every other text, including "1" or
                ' "yes", gives False rather than an error.
                If piNode.Attributes(piName).Value.ToUpper = Boolean.TrueString.ToUpper Then
                    piReturnValue = True
                Else
                    piReturnValue = False
                End If
            End If
        Catch ex As Exception
            Throw New Exception("Common.ReadAttributes: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' String reader: a missing optional attribute becomes an empty string, so callers cannot tell
    ''' it from an attribute present with empty text.
    ''' </summary>
    Public Shared Sub ReadAttributes(ByVal piNode As XmlNode, ByVal piName As String, ByRef piReturnValue As String, ByVal piInvokeExceptionIfNull As Boolean)
        Try
            If piNode.Attributes(piName) Is Nothing Then
                If piInvokeExceptionIfNull Then
                    Throw New Exception("Parameter " & piName & " not found")
                Else
                    piReturnValue = ""
                End If
            Else
                piReturnValue = piNode.Attributes(piName).Value
            End If
        Catch ex As Exception
            Throw New Exception("Common.ReadAttributes: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Colour reader: a missing optional attribute becomes Black, and a present one must hold at
    ''' least six hex characters for StringToColor.
    ''' </summary>
    Public Shared Sub ReadAttributes(ByVal piNode As XmlNode, ByVal piName As String, ByRef piReturnValue As Drawing.Color, ByVal piInvokeExceptionIfNull As Boolean)
        Try
            If piNode.Attributes(piName) Is Nothing Then
                If piInvokeExceptionIfNull Then
                    Throw New Exception("Parameter " & piName & " not found")
                Else
                    piReturnValue = Drawing.Color.Black
                End If
            Else
                piReturnValue = StringToColor(piNode.Attributes(piName).Value)
            End If
        Catch ex As Exception
            Throw New Exception("Common.ReadAttributes: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Single reader: a missing optional attribute becomes 0.
    ''' </summary>
    Public Shared Sub ReadAttributes(ByVal piNode As XmlNode, ByVal piName As String, ByRef piReturnValue As Single, ByVal piInvokeExceptionIfNull As Boolean)
        Try
            If piNode.Attributes(piName) Is Nothing Then
                If piInvokeExceptionIfNull Then
                    Throw New Exception("Parameter " & piName & " not found")
                Else
                    piReturnValue = 0
                End If
            Else
                ' CSng parses with the current culture's number format, so the decimal separator
                ' in the file must match the culture of the process reading it.
                piReturnValue = CSng(piNode.Attributes(piName).Value)
            End If
        Catch ex As Exception
            Throw New Exception("Common.ReadAttributes: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Integer reader: a missing optional attribute gives 0; CInt accepts text with decimals and
    ''' rounds halves to even, so "2.5" reads as 2 where the point is the decimal separator.
    ''' </summary>
    Public Shared Sub ReadAttributes(ByVal piNode As XmlNode, ByVal piName As String, ByRef piReturnValue As Integer, ByVal piInvokeExceptionIfNull As Boolean)
        Try
            If piNode.Attributes(piName) Is Nothing Then
                If piInvokeExceptionIfNull Then
                    Throw New Exception("Parameter " & piName & " not found")
                Else
                    piReturnValue = 0
                End If
            Else
                piReturnValue = CInt(piNode.Attributes(piName).Value)
            End If
        Catch ex As Exception
            Throw New Exception("Common.ReadAttributes: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Byte reader: a missing optional attribute gives 0; text outside 0 to 255 makes CByte
    ''' overflow, reported as a wrapped ReadAttributes exception.
    ''' </summary>
    Public Shared Sub ReadAttributes(ByVal piNode As XmlNode, ByVal piName As String, ByRef piReturnValue As Byte, ByVal piInvokeExceptionIfNull As Boolean)
        Try
            If piNode.Attributes(piName) Is Nothing Then
                If piInvokeExceptionIfNull Then
                    Throw New Exception("Parameter " & piName & " not found")
                Else
                    piReturnValue = 0
                End If
            Else
                piReturnValue = CByte(piNode.Attributes(piName).Value)
            End If
        Catch ex As Exception
            Throw New Exception("Common.ReadAttributes: " & ex.Message)
        End Try
    End Sub
End Class

End Namespace
