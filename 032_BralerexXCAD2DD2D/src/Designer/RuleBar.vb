' Draws a ruler strip along one edge of the designer, horizontal or vertical depending on
' ScrollBarType. Paint walks every pixel along the bar and places minor, middle and major ticks
' every RuleStep pixels, measured from StartPoint, and labels each major tick with a value scaled
' by ScaleFactor and ScaleUnit. When ShowRuleLine is set, it also draws a crosshair marker at
' RuleLinePoint. Pressing the mouse starts a drag-and-drop of a MagneticLineDragInfo whose
' orientation matches the bar. GetVirtualDimension and GetRealDimension convert between pixels and
' real units using the same RuleStep and ScaleFactor that Paint uses, so the labels and the
' conversions stay consistent.
Imports System.ComponentModel
Imports Bralerex.XCAD2D.D2D.Entities.Common

Namespace Designer
Partial Public Class RuleBar

#Region "Constant Definition"

    ''' <summary>
    ''' Used by Paint as the length of the crosshair marker line across the bar.
    ''' </summary>
    Public Const K_Width As Integer = 16
    Public Const K_Step As Integer = 3
    Public Const K_TickHeigth As Integer = 4

#End Region

#Region "UserControl properties"

    ''' <summary>
    ''' The integer value of this enum is the divisor applied to each major-tick label in Paint.
    ''' </summary>
    Private mScaleUnit As nmScaleUnit
    ''' <summary>
    ''' Pixels between minor ticks. It is used as an integer Mod and \ divisor in Paint, so a value
    ''' of 0 would raise a division error there.
    ''' </summary>
    Private mRuleStep As Integer
    Private mShowRuleLine As Boolean
    ''' <summary>
    ''' Pixel position along the bar where the crosshair marker is drawn: an x coordinate on a
    ''' horizontal bar, a y coordinate on a vertical one.
    ''' </summary>
    Private mRuleLinePoint As Integer
    Private mCrossHairColor As Color
    ''' <summary>
    ''' Chooses the orientation. Paint handles only Horizontal and Vertical, so any other ScrollBars
    ''' value draws just the border.
    ''' </summary>
    <CategoryAttribute("D2D")> _
        <DescriptionAttribute("ScrollBar Type")> _
        Private mScrollBarType As ScrollBars

    Public Property ScaleUnit() As nmScaleUnit
        Get
            ScaleUnit = mScaleUnit
        End Get
        Set(ByVal value As nmScaleUnit)
            mScaleUnit = value
        End Set
    End Property


    Public Property RuleStep() As Integer
        Get
            RuleStep = mRuleStep
        End Get
        Set(ByVal value As Integer)
            mRuleStep = value
        End Set
    End Property

    Public Property ShowRuleLine() As Boolean
        Get
            ShowRuleLine = mShowRuleLine
        End Get
        Set(ByVal value As Boolean)
            mShowRuleLine = value
        End Set
    End Property

    Public Property RuleLinePoint() As Integer
        Get
            RuleLinePoint = mRuleLinePoint
        End Get
        Set(ByVal value As Integer)
            mRuleLinePoint = value
        End Set
    End Property

    Public Property CroosHairColor() As Color
        Get
            CroosHairColor = mCrossHairColor
        End Get
        Set(ByVal value As Color)
            mCrossHairColor = value
        End Set
    End Property


    Public Property ScrollBarType() As ScrollBars
        Get
            ScrollBarType = mScrollBarType
        End Get
        Set(ByVal Value As ScrollBars)
            mScrollBarType = Value
        End Set
    End Property

    ''' <summary>
    ''' Real units represented by RuleStep pixels. The constructor does not set it, so it stays 0,
    ''' and every label reads 0, until the host assigns it.
    ''' </summary>
    Private mScaleFactor As Single
    ''' <summary>
    ''' Pixel offset of the zero tick. Ticks fall where the distance from it is a multiple of
    ''' RuleStep, on both sides of it.
    ''' </summary>
    Private mStartPoint As Integer

    Public Property ScaleFactor() As Single
        Get
            Return mScaleFactor
        End Get
        Set(ByVal value As Single)
            mScaleFactor = value
        End Set
    End Property


    Public Property StartPoint() As Integer
        Get
            Return mStartPoint
        End Get
        Set(ByVal Value As Integer)
            mStartPoint = Value
        End Set
    End Property
#End Region

#Region "Sub New"
    ''' <summary>
    ''' Defaults to a vertical ruler in mm with 3-pixel steps and a silver crosshair. ScaleFactor
    ''' and StartPoint are left at 0.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ScrollBarType = ScrollBars.Vertical
        ScaleUnit = nmScaleUnit.mm
        RuleStep = 3
        CroosHairColor = Color.Silver

    End Sub
#End Region

#Region "User Control Code"
    ''' <summary>
    ''' A horizontal bar produces a Horizontal magnetic line and every other type produces a
    ''' Vertical one. DoDragDrop does not return until the drop ends, and any error is rethrown as a
    ''' plain Exception that keeps only the message.
    ''' </summary>
    Private Sub RuleBar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Try
            Dim l_nmType As nmMagneticLineType
            If ScrollBarType = ScrollBars.Horizontal Then
                l_nmType = nmMagneticLineType.Horizontal
            Else
                l_nmType = nmMagneticLineType.Vertical
            End If
            Dim l_Mdr As New Bralerex.XCAD2D.D2D.Entities.MagneticLineDragInfo(Pens.Blue, Pens.Green, Pens.LightGray, _
                                        Brushes.Blue, Brushes.Green, Brushes.LightGray, l_nmType)
            DoDragDrop(l_Mdr, DragDropEffects.Copy)
        Catch ex As Exception
            Throw New Exception("RuleBar.RuleBar_MouseDown: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Repaints the whole bar on every Paint event from the current properties, so the host only
    ''' needs to set them and invalidate the control.
    ''' </summary>
    Private Sub RuleBar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Try

            Me.DoubleBuffered = True

            ' Width - 2 and Height - 2 keep the right and bottom edges of the border inside the
            ' client area.
            e.Graphics.DrawRectangle(Pens.Silver, New Rectangle(0, 0, Me.ClientRectangle.Width - 2, Me.ClientRectangle.Height - 2))

            Select Case mScrollBarType
                Case ScrollBars.Horizontal
                    Dim j As Integer

                    ' For each pixel column, j becomes the tick height. The later tests override
                    ' the earlier ones, so every 10th step gives 6, every 5th gives 5 and any
                    ' other step gives 4. For example, with RuleStep 3 and StartPoint 0: i=3 gives
                    ' 4, i=15 gives 5, and i=30 gives 6 plus a label.
                    For i As Integer = 0 To Me.Width - 1
                        j = 0
                        If ((i - mStartPoint) Mod (mRuleStep * 1)) = 0 Then
                            j = 4
                        End If
                        If ((i - mStartPoint) Mod (mRuleStep * 5)) = 0 Then
                            j = 5
                        End If
                        If ((i - mStartPoint) Mod (mRuleStep * 10)) = 0 Then
                            j = 6
                            Dim sf As StringFormat = New StringFormat
                            sf.Alignment = StringAlignment.Center
                            ' The integer step count is multiplied by ScaleFactor and divided by
                            ' the unit's value. With StartPoint 0, RuleStep 3, ScaleFactor 10 and
                            ' a unit value of 1, pixel 30 gives (30\3)*10/1 = 100.
                            Dim l_Value As Single = ((i - mStartPoint) \ mRuleStep) * mScaleFactor / CInt(mScaleUnit)
                            Dim g As Font = New Font(FontFamily.GenericSansSerif, 8, FontStyle.Regular, GraphicsUnit.Pixel)

                            ' The label is rounded to one decimal and centred on x = i + 1,
                            ' starting at y = 6, just past the longest tick.
                            e.Graphics.DrawString(Math.Round(l_Value, 1).ToString, g, Brushes.Black, i + 1, 6, sf)
                            g.Dispose()
                            sf.Dispose()
                        End If
                        If j <> 0 Then
                            e.Graphics.DrawLine(Pens.Gray, i, 0, i, j)
                        End If
                    Next

                    If mShowRuleLine Then
                        Using l_Pen As Pen = New Pen(mCrossHairColor)
                            e.Graphics.DrawLine(l_Pen, mRuleLinePoint, 0, mRuleLinePoint, RuleBar.K_Width)
                        End Using
                    End If

                Case ScrollBars.Vertical

                    Dim j As Integer

                    ' Same tick logic as the horizontal case, walking pixel rows. Ticks are drawn
                    ' from x = j back to the left edge.
                    For i As Integer = 0 To Me.Height - 1
                        j = 0
                        If ((i - mStartPoint) Mod (mRuleStep * 1)) = 0 Then
                            j = 4
                        End If
                        If ((i - mStartPoint) Mod (mRuleStep * 5)) = 0 Then
                            j = 5
                        End If
                        If ((i - mStartPoint) Mod (mRuleStep * 10)) = 0 Then
                            j = 6
                            Dim l_Value As Single = ((i - mStartPoint) \ mRuleStep) * mScaleFactor / CInt(mScaleUnit)
                            Dim g As Font = New Font(FontFamily.GenericSansSerif, 8, FontStyle.Regular, GraphicsUnit.Pixel)
                            Dim sf As StringFormat = New StringFormat
                            ' Draws the label vertically so it fits in the narrow bar, centred on
                            ' the tick row.
                            sf.FormatFlags = StringFormatFlags.DirectionVertical
                            sf.Alignment = StringAlignment.Center
                            e.Graphics.DrawString(Math.Round(l_Value, 1).ToString, g, Brushes.Black, 2, i + 1, sf)
                            g.Dispose()
                            sf.Dispose()
                        End If

                        If j <> 0 Then
                            e.Graphics.DrawLine(Pens.Gray, j, i, 0, i)
                        End If
                    Next

                    If mShowRuleLine Then
                        Using l_Pen As Pen = New Pen(mCrossHairColor)
                            e.Graphics.DrawLine(l_Pen, 0, mRuleLinePoint, RuleBar.K_Width, mRuleLinePoint)
                        End Using

                    End If

            End Select
        Catch ex As Exception
            Throw New Exception("RuleBar.RuleBar_Paint: " & ex.Message)
        End Try
    End Sub


#Region "UtilityFunctions"
    ''' <summary>
    ''' Converts a real length to pixels as value * RuleStep / ScaleFactor. For example, with
    ''' RuleStep 3 and ScaleFactor 10, a value of 100 gives 30 pixels.
    ''' </summary>
    Public Function GetVirtualDimension(ByVal piDimension As Single) As Single
        Return piDimension * mRuleStep * CSng(1 / mScaleFactor)
    End Function

    ''' <summary>
    ''' Inverse of GetVirtualDimension, computed as value * ScaleFactor / RuleStep. With the same
    ''' settings, 30 pixels gives back 100, matching the Paint label at that pixel when StartPoint
    ''' is 0 and the unit value is 1.
    ''' </summary>
    Public Function GetRealDimension(ByVal piDimension As Single) As Single
        Return piDimension * mScaleFactor * CSng(1 / mRuleStep)
    End Function
#End Region

#End Region

    Private Sub RuleBar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
End Namespace
