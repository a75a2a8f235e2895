' Stand-in for the STR cloud's measure line: parts × depth × length × height, added or taken (Operation "+"/"-").
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class Measure
        Public Property Operation As String
        Public Property Comment As String
        Public Property SimilarPart As String
        Public Property Depth As String
        Public Property Length As String
        Public Property Height As String
    End Class
End Namespace
