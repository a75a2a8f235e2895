' Keeps the calculation problems as a list of clErrore and stores them in one XML file per run in
' a temporary folder. SalvaXML, CaricaDaXML and CancellaXML all build the path with
' nomeFileDaUtilizzare, so the city flags and the improved-scenario flag must be the same at save
' time and at load time. Aggiungi skips duplicates through clErrore.Equals, while Add and loading
' do not.
Imports System.Xml.Schema
Imports System.Xml.Serialization

<Serializable()>
Public Class clGestioneProblematicheCalcolo : Inherits List(Of clErrore) : Implements IXmlSerializable

    Public Property StoCalcolandoConComuneTORINO As Boolean
    Public Property StoCalcolandoConComuneTRENTO As Boolean


    ''' <summary>
    ''' Builds the file name from the city flag, the scenario flag and the GUID. With TORINO set,
    ''' the improved scenario and GUID "abc", the name is
    ''' "GestioneProblematicheCalcolo_Torino_MIGLIORATO_abc.xml". TORINO is checked first, so if
    ''' both city flags are set only "Torino_" is used.
    ''' </summary>
    Public Function nomeFileDaUtilizzare(folderTemp As String, GUID As String, StoCalcolandoScenarioMigliorato As Boolean) As String
        On Error Resume Next
        Dim StringaPiemonte As String = ""
        If Me.StoCalcolandoConComuneTORINO Then
            StringaPiemonte = "Torino_"
        ElseIf Me.StoCalcolandoConComuneTRENTO Then
            StringaPiemonte = "Trento_"
        End If

        If StoCalcolandoScenarioMigliorato Then
            StringaPiemonte += "MIGLIORATO_"
        End If

        Return IO.Path.Combine(folderTemp, "GestioneProblematicheCalcolo_" & StringaPiemonte & GUID & ".xml")
    End Function


    Public Function HaErrori() As Boolean
        On Error Resume Next
        Return (Me.Count > 0)
    End Function

    ''' <summary>
    ''' True only when a single item is both Grave and ErroreDiCalcolo. Two separate items with one
    ''' flag each do not count.
    ''' </summary>
    Public Function HaErroriGraviDiCalcolo() As Boolean
        On Error Resume Next
        For Each GPC As clErrore In Me
            If GPC.Grave And GPC.ErroreDiCalcolo Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Does nothing if the file is absent. Loaded items are appended to the current contents
    ''' without clearing or de-duplicating.
    ''' </summary>
    Public Sub CaricaDaXML(folderTemp As String, GUID As String, StoCalcolandoScenarioMigliorato As Boolean)
        On Error Resume Next

        Dim PathFile As String = nomeFileDaUtilizzare(folderTemp, GUID, StoCalcolandoScenarioMigliorato)
        Dim FInfo As New IO.FileInfo(PathFile)
        If Not FInfo.Exists Then Return
        Dim fileStream As New System.IO.StreamReader(PathFile)
        Dim xmlReader As New Xml.XmlTextReader(fileStream)
        ' With no resolver, external resources referenced by the file are not fetched.
        xmlReader.XmlResolver = Nothing
        Me.ReadXml(xmlReader)
        xmlReader.Close()
        fileStream.Close()
    End Sub

    ''' <summary>
    ''' Linear scan using clErrore.Equals, and the new item is added only if no equal item exists.
    ''' </summary>
    Public Sub Aggiungi(elemento As clErrore)
        Dim err1 As clErrore
        For i As Integer = 0 To Me.Count - 1
            err1 = Me.Item(i)
            If err1.Equals(elemento) Then Return
        Next
        Me.Add(elemento)
    End Sub

    Public Sub CancellaXML(folderTemp As String, GUID As String, StoCalcolandoScenarioMigliorato As Boolean)
        On Error Resume Next

        Dim PathFile As String = nomeFileDaUtilizzare(folderTemp, GUID, StoCalcolandoScenarioMigliorato)
        If IO.File.Exists(PathFile) Then IO.File.Delete(PathFile)
    End Sub

    Public Sub SalvaXML(folderTemp As String, GUID As String, StoCalcolandoScenarioMigliorato As Boolean)
        On Error Resume Next

        Dim PathFile As String = nomeFileDaUtilizzare(folderTemp, GUID, StoCalcolandoScenarioMigliorato)

        ' The old file is removed first, so the new file holds only the current list.
        If IO.File.Exists(PathFile) Then IO.File.Delete(PathFile)
        Dim fileStream As New System.IO.StreamWriter(PathFile)
        Dim xmlWriter As New Xml.XmlTextWriter(fileStream)
        Me.WriteXml(xmlWriter)
        xmlWriter.Close()
        fileStream.Close()
    End Sub


    ''' <summary>
    ''' Expects an "Errori" root with one "Errore" child per item, which is the same shape WriteXml
    ''' produces. Each child's fields are read by clErrore.ReadXml. After the loop, the root end tag
    ''' is consumed only if the reader is still on a named node.
    ''' </summary>
    Public Sub ReadXml(reader As Xml.XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        reader.ReadStartElement("Errori")

        While reader.Name = "Errore"
            reader.ReadStartElement("Errore")
            Dim err As New clErrore
            err.ReadXml(reader)
            Me.Add(err)
            err = Nothing
            reader.ReadEndElement()
        End While
        If Not reader.Name = "" Then reader.ReadEndElement()
    End Sub

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub WriteXml(writer As Xml.XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Errori")
        For Each err As clErrore In Me
            writer.WriteStartElement("Errore") : err.WriteXml(writer) : writer.WriteEndElement()
        Next
        writer.WriteEndElement()
    End Sub

    Public Shadows Sub Add(item As clErrore)
        MyBase.Add(item)
    End Sub

    Default Public Shadows Property Item(index As Integer) As clErrore
        Get
            Return MyBase.Item(index)
        End Get
        Set(value As clErrore)
            MyBase.Item(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the first item whose Dove matches exactly, case included, or Nothing if none
    ''' matches.
    ''' </summary>
    Public Function Find(dove As String) As clErrore
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me.Item(i).Dove = dove Then Return Me.Item(i)
        Next i
        Return Nothing
    End Function

    Public Shadows Function Remove(item As clErrore) As Object
        Return MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' An index out of range is silently ignored. List.Remove uses the overridden Equals, so this
    ''' removes the first equal item, which may come before the given index.
    ''' </summary>
    Public Shadows Sub Remove(indice As Integer)
        On Error Resume Next
        Remove(Me.Item(indice))
    End Sub

    Sub New()
        StoCalcolandoConComuneTORINO = False
        StoCalcolandoConComuneTRENTO = False
    End Sub
End Class
