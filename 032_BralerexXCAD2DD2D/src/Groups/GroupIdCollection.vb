' Holds a list of group-name strings with helpers to remove or rename a reference. Both helpers
' use IndexOf, which matches exactly and case-sensitively, unlike Group.GetShapes, which compares
' upper-cased names. Only the first matching entry is changed, and a missing name is silently
' ignored.
Namespace Groups
Public Class GroupIdCollection
    Inherits System.Collections.Generic.List(Of String)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Removes only the first exact match. Any further duplicates of the same name stay in the
    ''' list.
    ''' </summary>
    Public Sub RemoveGroupReference(ByVal piName As String)
        Try
            Dim l_Index As Integer = Me.IndexOf(piName)

            If l_Index <> -1 Then
                Me.RemoveAt(l_Index)
            End If

        Catch ex As Exception
            Throw New Exception("GroupIdCollection.RemoveGroupReference: " & ex.Message)
        End Try
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Returns the last entry, or an empty string when the list is empty.
    ''' </summary>
    Public ReadOnly Property LastItem() As String
        Get
            Dim l_i As String = ""

            If Count > 0 Then
                l_i = Me(Count - 1)
            End If

            Return l_i
        End Get
    End Property
#End Region

#Region "Functions"
    ''' <summary>
    ''' Renames only the first exact match, and the new name is not checked against entries already
    ''' in the list.
    ''' </summary>
    Public Sub RenameGroupReference(ByVal piOldName As String, ByVal piNewName As String)
        Try
            Dim l_Index As Integer = Me.IndexOf(piOldName)

            If l_Index <> -1 Then
                Me(l_Index) = piNewName
            End If

        Catch ex As Exception
            Throw New Exception("GroupIdCollection.RemoveGroupReference: " & ex.Message)
        End Try
    End Sub

#End Region

End Class
End Namespace
