' Represents a named group of shapes that does not store its members. GetShapes finds them on each
' call by scanning every shape in every layer for the group's name in GroupIdReferences, ignoring
' case. CalculateBound unions the bounds of those shapes into Bounds, and Paint outlines that
' rectangle with the pattern's selected or normal pen. Bounds are only refreshed when
' CalculateBound runs, so it must be called after membership or shape geometry changes before
' Paint shows them.
#If CONFIG = "Debug" Then
Imports Bralerex.Strumenti
#End If
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Bralerex.XCAD2D.D2D.Entities
Imports Bralerex.XCAD2D.D2D.Designer.Designer2D

Namespace Groups
''' <summary>
''' Serialization covers all fields, so any field added here must also be of a serializable type.
''' </summary>
<Serializable()> _
Public Class Group

    Private mName As String
    Private mVisible As Boolean
    Private mDrawBound As Boolean
    Private mBounds As D2DBounds
    Private mSelected As Boolean
    Private mPattern As DesignPattern

    ''' <summary>
    ''' Leaves mBounds as Nothing and mDrawBound as False, so Paint draws nothing until bounds are
    ''' calculated and DrawBound is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mName = ""
        mVisible = True
        mPattern = New DesignPattern(Pens.Orange, Pens.OrangeRed, Pens.Black, Brushes.Orange, Brushes.OrangeRed, Brushes.LightGray)
    End Sub

    ''' <summary>
    ''' Runs the parameterless constructor first, then replaces its defaults with an empty
    ''' D2DBounds, bound drawing enabled and the supplied pattern.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal piPattern As DesignPattern)
        Me.New()
        mName = Name
        mBounds = New D2DBounds
        mDrawBound = True
        mSelected = False
        mPattern = piPattern
    End Sub

#Region "Properties"
    Public Property Name() As String
        Get
            Name = mName
        End Get
        Set(ByVal Value As String)
            mName = Value
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Visible = mVisible
        End Get
        Set(ByVal Value As Boolean)
            mVisible = Value
        End Set
    End Property
#End Region

#Region "Property"
    Public Property DrawBound() As Boolean
        Get
            DrawBound = mDrawBound
        End Get
        Set(ByVal Value As Boolean)
            mDrawBound = Value
        End Set
    End Property

    Public Property Bounds() As D2DBounds
        Get
            Return mBounds
        End Get
        Set(ByVal value As D2DBounds)
            mBounds = value
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Return mSelected
        End Get
        Set(ByVal value As Boolean)
            mSelected = value
        End Set
    End Property
#End Region

#Region "Functions"

    Sub ApplySelection(ByVal piLayers As LayerCollection)
        Try
            Dim l_scn As ShapeCollection = GetShapes(piLayers)
            Dim i As Integer
            For i = 0 To l_scn.Count - 1
            Next
        Catch ex As Exception
            Throw New Exception("D2DShape.ApplySelection: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Visits every reference of every shape. A shape that lists this group more than once, even in
    ''' a different case, is added once per matching reference.
    ''' </summary>
    Function GetShapes(ByVal piLayers As LayerCollection) As ShapeCollection
        Try
            Dim l_scn As New ShapeCollection
            Dim i, j, k As Integer

            For i = 0 To piLayers.Count - 1
                For j = 0 To piLayers(i).Shapes.Count - 1
                    For k = 0 To piLayers(i).Shapes(j).GroupIdReferences.Count - 1
                        If piLayers(i).Shapes(j).GroupIdReferences(k).ToUpper = Name.ToUpper Then
                            l_scn.Add(piLayers(i).Shapes(j))
                        End If
                    Next
                Next
            Next

            Return l_scn
        Catch ex As Exception
            Throw New Exception("GroupCollection.GetShapes: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Clones the first shape's bounds and unions each later clone into it, so the shapes' own
    ''' Bounds objects are never modified. If no shape matches, mBounds keeps its previous value.
    ''' </summary>
    Public Sub CalculateBound(ByVal piLayerCollection As LayerCollection)
        Try
            Dim l_SCN As ShapeCollection = GetShapes(piLayerCollection)
            Dim i As Integer
            For i = 0 To l_SCN.Count - 1
                If i = 0 Then
                    mBounds = DirectCast(l_SCN(i).Bounds.Clone(), D2DBounds)
                Else
                    mBounds.Union(DirectCast(l_SCN(i).Bounds.Clone(), D2DBounds))
                End If
            Next
        Catch ex As Exception
            Throw New Exception("D2DShape.CalculateBound: " & ex.Message)
        End Try
    End Sub
#End Region

#Region "Drawing"
    ''' <summary>
    ''' Coordinates are used exactly as stored in Bounds, with width BottomX - TopX and height
    ''' BottomY - TopY, and Selected chooses between the two pens.
    ''' </summary>
    Public Sub Paint(ByVal e As PaintEventArgs, ByVal d As DelegateGetVirtualDimension)
        Try
            If mDrawBound Then
                If mSelected Then
                    e.Graphics.DrawRectangle(mPattern.SelectedPen, Bounds.TopX, Bounds.TopY, Bounds.BottomX - Bounds.TopX, Bounds.BottomY - Bounds.TopY)
                Else
                    e.Graphics.DrawRectangle(mPattern.NormalPen, Bounds.TopX, Bounds.TopY, Bounds.BottomX - Bounds.TopX, Bounds.BottomY - Bounds.TopY)
                End If
            End If
        Catch ex As Exception
            Throw New Exception("D2DShape.Paint: " & ex.Message)
        End Try
    End Sub
#End Region

End Class
End Namespace
