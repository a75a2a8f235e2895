' Describes a room as a plan polygon of points, plus its height, volume, area, identifier and
' name.
Imports System.Drawing


Namespace TERMOLOG.IG

Public Class cl_Json_Locale
    Public Property poligono As New List(Of PointF)
    Public Property altezza As Double
    Public Property volume As Double
    Public Property area As Double
    Public Property guid As String
    Public Property nome As String

End Class
End Namespace
