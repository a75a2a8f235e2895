' Holds a building: its levels, latitude and longitude as strings, the Nord, WCSx and WCSy points,
' a length-to-metre factor, hslm, identifiers, and further buildings nested as the same type.
Namespace TERMOLOG.IG
Public Class cl_Json_Edificio
    Public Property livelli As New List(Of cl_Json_Livello)
    Public Property latitudine As String
    Public Property longitudine As String
    Public Property Nord As New PointF
    Public Property WCSx As New PointF
    Public Property WCSy As New PointF
    Public da_Lunghezza_a_Metri As Double
    Public Property hslm As Double

    Public Property guid As String

    Public Property altriedifici As New List(Of cl_Json_Edificio)

    Public Property nome As String
End Class
End Namespace
