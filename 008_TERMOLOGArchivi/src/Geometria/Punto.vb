' Holds a point with X, Y and Z coordinates and writes and reads it as a Punto element whose
' coordinates are child elements; Z is optional in the XML and reads as 0 when absent.
Imports TERMOLOG.Archivi
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Xml.Schema
Namespace Global.TERMOLOG.Archivi.Geometria
<Serializable()>
Public Class Punto
    Implements ICloneable
    Implements IXmlSerializable
    Public Shadows Property X As Double
    Public Shadows Property Y As Double
    Public Shadows Property Z As Double
    Public Sub New()
        X = 0
        Y = 0
        Z = 0
    End Sub
    Public Sub New(ByVal X As Double, ByVal Y As Double)
        Me.X = X
        Me.Y = Y
        Me.Z = 0
    End Sub
    ''' <summary>
    ''' Exact comparison of all three Doubles; And evaluates every operand, and a Nothing argument
    ''' throws.
    ''' </summary>
    Public Shadows Function Equals(ByVal Punto As Punto) As Boolean
        If X = Punto.X And Y = Punto.Y And Z = Punto.Z Then Return True Else Return False
    End Function
    Public Shadows Function ToString() As String
        Return "(" & X.ToString() & ", " & Y.ToString() & ", " & Z.ToString() & ")"
    End Function
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim newObj = CType(Me.MemberwiseClone(), Punto)
        Return newObj
    End Function

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        reader.ReadStartElement("Punto")
        ' Val reads a dot as the decimal separator whatever the culture and skips the leading
        ' space that Str writes, so " 1.5" reads back as 1.5.
        X = Val(reader.ReadElementString("X"))
        Y = Val(reader.ReadElementString("Y"))
        If reader.Name = "Z" Then
            Z = Val(reader.ReadElementString("Z"))
        Else
            Z = 0
        End If
        reader.ReadEndElement()
    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        writer.WriteStartElement("Punto")
        writer.WriteElementString("X", Str(X))
        writer.WriteElementString("Y", Str(Y))
        ' Z is left out when it is 0, which ReadXml turns back into 0.
        If Z <> 0 Then
            writer.WriteElementString("Z", Str(Z))
        End If
        writer.WriteEndElement()
    End Sub
End Class
End Namespace
