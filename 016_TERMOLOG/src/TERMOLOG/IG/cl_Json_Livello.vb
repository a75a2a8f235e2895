' Holds one building level: its elevation, identifier, name and its walls, rooms and slabs, with
' slabs reusing the wall type.
Namespace TERMOLOG.IG
Public Class cl_Json_Livello
    Public Property quota As Double
    Public Property muri As New List(Of cl_Json_Muro)
    Public Property locali As New List(Of cl_Json_Locale)
    Public Property slabs As New List(Of cl_Json_Muro)
    Public Property guid As String
    Public Property nome As String
End Class
End Namespace
