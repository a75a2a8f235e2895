' Holds a 3D point as three Single values, serialized as the XML attributes x, y and z, and
' converts it to a devDept Geometry Point3D.
Imports TERMOLOG.Archivi
Imports System

Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi
Imports devDept.Geometry
Imports devDept.Graphics

Namespace Global.TERMOLOG.Archivi
''' <summary> Archivio Punto3D </summary>'''
''' <remarks>   Dimensione Planimetrica </remarks>

<System.Xml.Serialization.XmlRootAttribute("Punto3D")>
<System.Serializable>
Public Class Punto3D



    <System.Xml.Serialization.XmlAttributeAttribute("x")>
    Public Property X As Single

    <System.Xml.Serialization.XmlAttributeAttribute("y")>
    Public Property Y As Single

    <System.Xml.Serialization.XmlAttributeAttribute("z")>
    Public Property Z As Single

    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor to rebuild instances.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds a new Point3D on each call from the current X, Y and Z.
    ''' </summary>
    Public Function toPoint3d() As Point3D
        Return New Point3D(X, Y, Z)
    End Function

    Public Sub New(ByVal _x As Single, ByVal _y As Single, ByVal _z As Single)
        X = _x
        Y = _y
        Z = _z
    End Sub


End Class
End Namespace
