' Reads a gbXML file from disk into a gbXML object, showing a warning and returning Nothing when
' opening or parsing fails.
Imports System.IO
Imports System.Xml.Serialization
Imports TERMOLOG.IG.GB_XML


Namespace TERMOLOG.IG
Partial Public Class Helper_gbXML

    Public Shared Function gbXML_Read(nomeFileXML As String) As gbXML
        ' Errors don't throw here, so each risky step is followed by an Err.Number check.
        On Error Resume Next
        Dim xmlSerializer1 As New XmlSerializer(GetType(gbXML))
        Dim MyFileStream As New FileStream(nomeFileXML, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        If Err.Number <> 0 Then
            MsgBox(My.Resources.String29 & Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return Nothing
        End If
        ' Reset so the next check reports only deserialization errors.
        Err.Clear()

        gbXML_Read = xmlSerializer1.Deserialize(MyFileStream)

        If Err.Number <> 0 Then
            MsgBox(My.Resources.String29 & Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            MyFileStream.Close()
            Return Nothing
        End If
        MyFileStream.Close()

        Return gbXML_Read

    End Function

End Class
End Namespace
