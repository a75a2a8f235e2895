' Holds Group objects in a list with lookup by name that ignores case. FindGroupByName returns the
' index of the first match or -1, and the string indexer builds on it, throwing when no group
' matches.
Namespace Groups
Public Class GroupCollection
    Inherits List(Of Group)

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Function"
    ''' <summary>
    ''' Linear scan that stops at the first name equal after upper-casing, so for duplicate names
    ''' the earlier one wins.
    ''' </summary>
    Public Function FindGroupByName(ByVal piName As String) As Integer
        Try
            Dim l_Index As Integer = -1

            Dim i As Integer = 0
            Do While i < Me.Count And l_Index = -1
                If Me.Item(i).Name.ToUpper = piName.ToUpper Then
                    l_Index = i
                End If

                i += 1
            Loop

            Return l_Index
        Catch ex As Exception
            Throw New Exception("GroupCollection.FindGroupByName: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' The GroupDoesNotExistsException thrown here is caught by this property's own Catch block, so
    ''' callers receive a plain Exception whose message carries the "GroupCollection.Item: " prefix.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal piName As String) As Group
        Get
            Try
                Dim l_Index As Integer = FindGroupByName(piName)

                If l_Index = -1 Then
                    Throw New GroupDoesNotExistsException
                End If

                Return MyBase.Item(l_Index)
            Catch ex As Exception
                Throw New Exception("GroupCollection.Item: " & ex.Message)
            End Try
        End Get
    End Property
#End Region

End Class
End Namespace
