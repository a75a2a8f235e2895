' Reads an XML file into a datiInput object with XmlSerializer, returning Nothing if the file is
' missing. ReadStartElement first steps past the outer element, so the serializer reads the
' element nested inside it.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text

Namespace CENED0_2

Partial Public Class Importa_CENED2

    Dim listaCodici As New List(Of String)

    Public Function Deserialize(ByVal filePath As String) As Termolog.CENED_2_0.datiInput
        'disattiva la gestione degli errori
        On Error Resume Next

        If File.Exists(filePath) = False Then
            Return Nothing
        End If
        Dim sb As New StringBuilder()
        Using reader As XmlReader = XmlReader.Create(filePath)
            reader.ReadStartElement()

            ' If deserialization fails, On Error Resume Next skips the assignment below, so this
            ' empty instance is returned.
            Dim datiInput = New Termolog.CENED_2_0.datiInput
            Dim serializer_datiInput As New XmlSerializer(GetType(Termolog.CENED_2_0.datiInput))

            datiInput = DirectCast(serializer_datiInput.Deserialize(reader), Termolog.CENED_2_0.datiInput)
            Return datiInput
        End Using
    End Function


End Class

End Namespace
