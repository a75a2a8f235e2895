Imports System.Xml.Serialization

Namespace VerificheDiLegge

    ''' <summary>
    ''' Law-check results under the Lombardy rules (CENED 2): the same checks as clVerificheLegge,
    ''' saved in their own XML file per certification and scenario.
    ''' </summary>
    <Serializable()>
    Public Class clVerificheLeggeCENED2
        Inherits clVerificheLegge

        Public Sub New()
            MyBase.New
        End Sub

        Overloads Shared Function RecuperaNomeXML(ByVal FolderTemp As String, ByVal GUID_Certificazione As String, ByVal GUID_SCENARIO As String) As String
            On Error Resume Next
            Return clVerificheBase.RecuperaNomeXML(FolderTemp, GUID_Certificazione, GUID_SCENARIO, "VerificheLeggeCENED2")
        End Function

        Overloads Sub Serialize(ByVal GUID_Certificazione As String, Optional ByVal GUID_SCENARIO As String = "")
            On Error Resume Next
            Dim NomeXML As String = RecuperaNomeXML(TERMOLOG.Archivi.ClGlobal.folderTemp, GUID_Certificazione, GUID_SCENARIO)
            Dim objStreamWriter As New IO.FileStream(NomeXML, IO.FileMode.Create)
            Dim objXMLserial As New XmlSerializer(GetType(clVerificheLeggeCENED2))
            objXMLserial.Serialize(objStreamWriter, Me)
            objStreamWriter.Close()
            If Err.Number <> 0 Then
                Dim exSalvataggio As Exception = Err.GetException()
                On Error GoTo 0
                Throw exSalvataggio
            End If
        End Sub

        Overloads Shared Function DeSerialize(ByVal GUID_Certificazione As String, Optional ByVal GUID_SCENARIO As String = "") As clVerificheLeggeCENED2
            Dim NomeXML As String = RecuperaNomeXML(TERMOLOG.Archivi.ClGlobal.folderTemp, GUID_Certificazione, GUID_SCENARIO)
            If Not IO.File.Exists(NomeXML) Then Return Nothing

            Dim objXMLserial As New XmlSerializer(GetType(clVerificheLeggeCENED2))
            Dim objStreamReader As New IO.FileStream(NomeXML, IO.FileMode.Open)
            Dim verifiche As clVerificheLeggeCENED2
            Try
                verifiche = CType(objXMLserial.Deserialize(objStreamReader), clVerificheLeggeCENED2)
            Finally
                objStreamReader.Close()
            End Try

            verifiche.GUID_Certificazione = GUID_Certificazione
            verifiche.GUID_SCENARIO = GUID_SCENARIO
            Return verifiche
        End Function

    End Class

End Namespace
