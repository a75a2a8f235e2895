' Keeps a layer's shapes in a list whose order the z-order methods rearrange by swapping two
' entries through Swapper. Shapes are found by case-insensitive id through GetShapeIndex, which
' the reorder and update methods rely on. A missing id raises ShapeDoesNotExistException, which
' the method's own Catch rewraps as a plain Exception with a method-name prefix.
Namespace Entities
''' <summary>
''' La classe ShapeCollection serve per gestire tutte le Shape presenti in un determinato Layer
''' </summary>
''' <remarks></remarks>
Public Class ShapeCollection
    Inherits System.Collections.Generic.List(Of Shape)

#Region "Metodi"

    ''' <summary>
    ''' Counts group references equal to the name, ignoring case, across all shapes. A shape listing
    ''' the same name twice adds 2, and an empty collection gives 0.
    ''' </summary>
    Public Function CountGroup(ByVal piName As String) As Integer

        Try
            Dim RetValue As Integer = 0
            For X As Integer = 0 To Me.Count - 1
                For Y As Integer = 0 To Me(X).GroupIdReferences.Count - 1
                    If Me(X).GroupIdReferences(Y).ToUpper = piName.ToUpper Then
                        RetValue += 1
                    End If
                Next Y
            Next
            Return RetValue
        Catch ex As Exception
            Throw New Exception("ShapeCollection.CountGroup: " & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Recupera la Shape usando il suo Id
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetShapeIndex(ByVal piGuid As String) As Integer
        ' Returns the index of the first shape whose Id matches, ignoring case, or -1 when none
        ' does.
        Try
            Dim RetValue As Integer = -1
            Dim X As Integer = 0
            Do While (X < Me.Count And RetValue = -1)
                If Me(X).Id.ToUpper = piGuid.ToUpper Then
                    RetValue = X
                End If
                X += 1
            Loop
            Return RetValue
        Catch ex As Exception
            Throw New Exception("ShapeCollection.GetShapeIndex: " & ex.Message)
        End Try
    End Function
    Public Sub BringToFront(ByVal piGuid As String)
        Try
            Dim CurrentIndex As Integer = GetShapeIndex(piGuid)
            If CurrentIndex = -1 Then Throw New ShapeDoesNotExistException
            If Me.Count > 1 Then
                If CurrentIndex < Me.Count - 1 Then
                    Dim C As New Swapper(Of Shape)
                    ' List items are passed ByRef through the default Item property. VB copies
                    ' them to temporaries and writes them back after the call, which is what makes
                    ' the swap reach the list. Example: [A,B,C] with B gives [A,C,B]; the last
                    ' item stays where it is.
                    C.Swap(Me(CurrentIndex), Me(CurrentIndex + 1))
                End If
            End If
        Catch ex As Exception
            Throw New Exception("ShapeCollection.BringToFront: " & ex.Message)
        End Try
    End Sub
    Public Sub SendToBack(ByVal piName As String)

        Try
            Dim CurrentIndex As Integer = GetShapeIndex(piName)
            If CurrentIndex = -1 Then Throw New ShapeDoesNotExistException
            If Me.Count > 1 Then
                If CurrentIndex > 0 Then
                    Dim C As New Swapper(Of Shape)
                    ' Moves the shape one place toward the start: [A,B,C] with B gives [B,A,C];
                    ' the first item stays where it is.
                    C.Swap(Me(CurrentIndex), Me(CurrentIndex - 1))
                End If
            End If
        Catch ex As Exception
            Throw New Exception("ShapeCollection.SendToBack: " & ex.Message)
        End Try

    End Sub
    Public Sub FirstItem(ByVal piGuid As String)
        Try
            Dim CurrentIndex As Integer = GetShapeIndex(piGuid)
            If CurrentIndex = -1 Then Throw New ShapeDoesNotExistException
            If Me.Count > 1 Then
                If CurrentIndex < Me.Count - 1 Then
                    Dim C As New Swapper(Of Shape)
                    ' This is a swap, not a move: [A,B,C,D] with B gives [A,D,C,B], so the former
                    ' last shape takes B's old place.
                    C.Swap(Me(CurrentIndex), Me(Me.Count - 1))
                End If
            End If
        Catch ex As Exception
            Throw New Exception("ShapeCollection.FirstItem: " & ex.Message)
        End Try
    End Sub
    Public Sub LastItem(ByVal piGuid As String)
        Try
            Dim CurrentIndex As Integer = GetShapeIndex(piGuid)
            If CurrentIndex = -1 Then Throw New ShapeDoesNotExistException
            If Me.Count > 1 Then
                If CurrentIndex > 0 Then
                    Dim C As New Swapper(Of Shape)
                    ' This is also a swap: [A,B,C,D] with C gives [C,B,A,D].
                    C.Swap(Me(CurrentIndex), Me(0))
                End If
            End If
        Catch ex As Exception
            Throw New Exception("ShapeCollection.LastItem: " & ex.Message)
        End Try
    End Sub
    Public Sub UpdateShape(ByVal piNewShape As Shape)
        Try
            Dim CurrentIndex As Integer = GetShapeIndex(piNewShape.Id)
            If CurrentIndex = -1 Then Throw New ShapeDoesNotExistException
            If Not piNewShape Is Nothing Then
                ' Replacing at the same index keeps the shape's position in the order.
                Me.RemoveAt(CurrentIndex)
                Me.Insert(CurrentIndex, piNewShape)
            End If
            ' Every base shape of the stored shape then gets a fresh GUID, so ids held from before
            ' the update no longer find those items.
            For Y As Integer = 0 To Me(CurrentIndex).BaseShapes.Count - 1
                Me(CurrentIndex).BaseShapes(Y).Id = System.Guid.NewGuid.ToString

            Next
        Catch ex As Exception
            Throw New Exception("ShapeCollection.UpdateShape: " & ex.Message)
        End Try
    End Sub

    Public Function GetRegionPoint(ByVal piGuid As String) As D2DPoint
        Try
            Dim CurrentRegionPoint As D2DPoint = Nothing
            Dim X As Integer = 0
            Do While (X < Me.Count And CurrentRegionPoint Is Nothing)
                ' The first shape whose RegionPoint reports the id wins; the result is Nothing if
                ' none does.
                CurrentRegionPoint = Me(X).RegionPoint.GetRegionPoint(piGuid)
                X += 1
            Loop
            GetRegionPoint = CurrentRegionPoint
        Catch ex As Exception
            Throw New Exception("ShapeCollection.GetRegionPoint: " & ex.Message)
        End Try
    End Function
    Public Sub SetDebugMode(ByVal piFlag As Boolean)
        Try
            For X As Integer = 0 To Me.Count - 1
                Me(X).DrawRegion = piFlag
            Next
        Catch ex As Exception
            Throw New Exception("ShapeCollection.SetDebugMode: " & ex.Message)
        End Try
    End Sub
#End Region
End Class
End Namespace
