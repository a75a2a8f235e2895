Imports System.IO
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace CENED20
''' <summary>
''' The CENED+2.0 run of the open project: which unit (or the whole building) was sent to the engine
''' last, and the engine's documents of that run (the calculation XML of a unit, the report). Written from
''' its callers (the plant/envelope loads, the certificate, the law checks); the members that build the
''' engine's input and drive the engine are not here.
''' </summary>
Partial Public Class ClCENED_Plus_2_0

    Private Shared lastGUID As String = ""

    ''' <summary>The unit sent to the engine (set by the unit choice before a run).</summary>
    Public Shared Property UI As Edificio.UnitàImmobiliare

    ''' <summary>True when only the chosen unit is exported, not the whole building.</summary>
    Public Shared Property EsportaSoloUI As Boolean

    ''' <summary>
    ''' The file that keeps the last GUID in the project's CENED temp folder, so it is saved with the
    ''' project and found again when the project is reopened.
    ''' </summary>
    Private Shared Function FileLastGUID() As String
        Return Path.Combine(Programma.Folder_Temp_CENED(ClGlobal.folderTemp), "LastGUID.txt")
    End Function

    Public Shared Sub SetLastGUID(guid As String)
        lastGUID = guid
        Try
            File.WriteAllText(FileLastGUID(), If(guid, ""))
        Catch
        End Try
    End Sub

    Public Shared Function GetLastGUID() As String
        If String.IsNullOrEmpty(lastGUID) Then RecuperaLastGUID()
        Return lastGUID
    End Function

    ''' <summary>
    ''' Reads the last GUID back from the project's CENED folder and, when no unit is set, takes that unit
    ''' of the open building (the building's GUID leaves UI on the first unit).
    ''' </summary>
    Public Shared Sub RecuperaLastGUID()
        Try
            Dim f As String = FileLastGUID()
            If File.Exists(f) Then lastGUID = File.ReadAllText(f).Trim
        Catch
        End Try
        If UI Is Nothing AndAlso ClGlobal.edificio IsNot Nothing AndAlso ClGlobal.edificio.UnitàImmobiliari.Count > 0 Then
            UI = ClGlobal.edificio.UnitàImmobiliari.Find(lastGUID)
            If UI Is Nothing Then UI = ClGlobal.edificio.UnitàImmobiliari(0)
        End If
    End Sub

    ''' <summary>The calculation XML (calcolo) of the unit or building with this GUID, in the project's CENED folder.</summary>
    Public Shared Function FileXML_RELCALCOLO(guid As String) As String
        Return Path.Combine(Programma.Folder_Temp_CENED(ClGlobal.folderTemp), "RELCALCOLO_" & guid & ".xml")
    End Function

    ''' <summary>Reads a calculation XML; Nothing when the file is missing or is not a calcolo document.</summary>
    Public Shared Function GetCalcolo(fileXML As String) As CENED_2_0.calcolo
        If String.IsNullOrEmpty(fileXML) OrElse Not File.Exists(fileXML) Then Return Nothing
        Try
            Using s As New FileStream(fileXML, FileMode.Open, FileAccess.Read)
                Return CType(New XmlSerializer(GetType(CENED_2_0.calcolo)).Deserialize(s), CENED_2_0.calcolo)
            End Using
        Catch
            Return Nothing
        End Try
    End Function

    Public Shared Function GetCalcoloRel(guid As String) As CENED_2_0.calcolo
        Return GetCalcolo(FileXML_RELCALCOLO(guid))
    End Function

    ''' <summary>The engine report of the last run (REPORT_GUID.xml beside the calculation XML); Nothing when missing.</summary>
    Public Shared Function GetReport() As CENED_2_0_Report.report
        Dim f As String = Path.Combine(Programma.Folder_Temp_CENED(ClGlobal.folderTemp), "REPORT_" & GetLastGUID() & ".xml")
        If Not File.Exists(f) Then Return Nothing
        Try
            Using s As New FileStream(f, FileMode.Open, FileAccess.Read)
                Return CType(New XmlSerializer(GetType(CENED_2_0_Report.report)).Deserialize(s), CENED_2_0_Report.report)
            End Using
        Catch
            Return Nothing
        End Try
    End Function
End Class
End Namespace
