' Saves a Scenario to an XML file in folderTemp and reads it back. Salva and Carica both take the
' path from dammiNomeFile, so the same GUID always maps to the same file. Both wrap the
' WriteXml/ReadXml body in a Sostituzione element. Remove_Sostituzioni_Con_File_accessori walks
' Sostituzioni and passes each entry to a removal routine chosen by its type.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Edificio

Namespace Certificazione
    Partial Public Class Scenario
        Implements IXmlSerializable

        Public Function dammiNomeFile() As String
            On Error Resume Next
            Dim nomefile As String

            ' For example, a GUID of abc gives folderTemp\ScenarioCalcolatoabc.xml.
            nomefile = System.IO.Path.Combine(folderTemp, "ScenarioCalcolato" & GUID & ".xml")
            Return nomefile
        End Function

        Public Sub Carica()
            On Error Resume Next
            Dim Id As String = dammiNomeFile()
            Dim FIleE As New System.IO.FileInfo(Id)
            ' A missing file leaves the scenario unchanged. Because of On Error Resume Next, any
            ' later read error is skipped and the next statement runs.
            If Not FIleE.Exists Then Return
            Dim myFileStream As New System.IO.StreamReader(Id)
            Dim myXmlReader As New XmlTextReader(myFileStream)
            ' This name must match the outer element Salva writes, or the read fails.
            myXmlReader.ReadStartElement("Sostituzione")
            ReadXml(myXmlReader)
            myXmlReader.ReadEndElement()
            myXmlReader.Close()
            myFileStream.Close()
        End Sub

        Public Sub Salva()
            Dim Id As String = dammiNomeFile()
            Dim myFileStream As New System.IO.StreamWriter(Id)
            Dim myXmlWriter As New XmlTextWriter(myFileStream)
            Try
                myXmlWriter.WriteStartElement("Sostituzione")
                WriteXml(myXmlWriter)
                myXmlWriter.WriteEndElement()
            Finally
                myXmlWriter.Close()
                myFileStream.Close()
            End Try
        End Sub

        Public Sub Remove_Sostituzioni_Con_File_accessori(ByVal edificio As TERMOLOG.Archivi.Edificio.Edificio)
            On Error Resume Next
            For i As Integer = 0 To Sostituzioni.Count - 1

                ' Entries of any other type are left untouched.
                Select Case Sostituzioni(i).Tipo
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        Sostituzione.RemoveAccessori_SostituzioneGeneratori_2013(folderTemp, Sostituzioni(i), edificio)
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                        Sostituzione.RemoveAccessori_InstallazioneSolareTermicoFotovoltaico_2013(folderTemp, Sostituzioni(i), edificio)
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                        Sostituzione.RemoveAccessori_InstallazioneValvole(Sostituzioni(i).fileValvoleRegolazione)
                End Select

            Next
        End Sub

        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function


    End Class
End Namespace
