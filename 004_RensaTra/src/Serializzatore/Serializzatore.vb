' Serializes objects to XML with XmlSerializer, either into a file or into a MemoryStream, and
' reads them back from either source. Clone chains the stream pair: Serialize(obj) leaves the
' stream positioned at its end, and the stream overload of DeSerialize rewinds it before reading.
' Every routine except the file Serialize uses On Error Resume Next, so a failed read returns
' Nothing instead of throwing.
Imports System.IO
Imports System.Xml.Serialization

Namespace Serializzatore
''' <summary>
''' Modulo serializzazione e deserializzazione oggetti in xml
''' </summary>
Public Module Serializzatore

    ''' <summary>
    ''' The XML is built in memory first, so a serialization exception propagates before any
    ''' existing file is deleted.
    ''' </summary>
    Public Sub Serialize(obj As Object, nomeXml As String)

        Dim x As XmlSerializer
        Dim t As StreamWriter
        Dim buffer As New MemoryStream

        x = New XmlSerializer(obj.GetType())
        t = New StreamWriter(buffer)

        x.Serialize(t, obj)
        ' The flush is needed so the writer's buffered text reaches the MemoryStream before
        ' ToArray copies it.
        t.Flush()

        If File.Exists(nomeXml) Then
            File.Delete(nomeXml)
        End If

        File.WriteAllBytes(nomeXml, buffer.ToArray())

        t.Close()
        t = Nothing

        x = Nothing

    End Sub

    ''' <summary>
    ''' The returned stream is left positioned at its end, so callers must seek to the start before
    ''' reading it.
    ''' </summary>
    Public Function Serialize(obj As Object) As MemoryStream

        On Error Resume Next
        Dim x As XmlSerializer
        Dim t As MemoryStream

        x = New XmlSerializer(obj.GetType())
        t = New MemoryStream

        x.Serialize(t, obj)

        x = Nothing

        Return t

    End Function

    Public Function DeSerialize(type As System.Type, nomeXml As String) As Object

        On Error Resume Next

        Dim obj As Object = Nothing

        If File.Exists(nomeXml) Then

            Dim x As XmlSerializer
            Dim t As StreamReader

            x = New XmlSerializer(type)
            t = New StreamReader(nomeXml)

            obj = x.Deserialize(t)

            t.Close()
            t = Nothing

            x = Nothing

        End If

        Return obj

    End Function

    Public Function DeSerialize(type As System.Type, stream As MemoryStream) As Object

        On Error Resume Next

        Dim obj As Object = Nothing

        If stream IsNot Nothing Then

            Dim x As XmlSerializer

            ' This rewind lets the stream overload read the output of Serialize(obj) directly.
            stream.Seek(0, SeekOrigin.Begin)

            x = New XmlSerializer(type)

            obj = x.Deserialize(stream)

            x = Nothing

        End If

        Return obj

    End Function

    ''' <summary>
    ''' Makes a deep copy by round-tripping through XML, so only members that XmlSerializer handles
    ''' are copied.
    ''' </summary>
    Public Function Clone(obj As Object, type As Type) As Object

        On Error Resume Next

        Dim objClone As Object = Nothing
        Dim stream As MemoryStream

        stream = Serialize(obj)
        objClone = DeSerialize(type, stream)

        stream.Close()
        stream = Nothing

        Return objClone

    End Function


End Module
End Namespace
