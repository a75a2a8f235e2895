' Holds a list of attachment records and stores the list in an XML file with an "Allegati" root
' element, delegating each item to its own WriteXml and ReadXml. Salva writes the list to a file
' and Carica reads one back, appending the items to those already held. Sposta loads a folder's
' Allegati.xml and moves each listed file into that folder's Allegati subfolder. Clone copies
' every item as well as the list.
Imports TERMOLOG.Archivi
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Namespace Global.TERMOLOG.Archivi.Allegati
Public Class clCollezione_Allegati
    Inherits System.Collections.Generic.List(Of clAllegato)
    Implements ICloneable
    Implements IXmlSerializable
#Region "Costruttore"
    Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Proprietà e metodi della classe"

    Public Shadows Sub Add(ByVal item As clAllegato)
        MyBase.Add(item)
    End Sub

    Public Shadows Property Item(ByVal index As Integer) As clAllegato
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As clAllegato)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Shadows Function Remove(ByVal item As clAllegato) As Boolean
        Return MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' Searches linearly; if several items share the ID, the first one is returned, and Nothing is
    ''' returned when there is no match.
    ''' </summary>
    Public Overloads Function Find(Id As Integer) As clAllegato
        For i As Integer = 0 To Me.Count - 1
            If Item(i).ID = Id Then
                Return Item(i)
            End If
        Next
        Return Nothing
    End Function

    Public Shadows Sub Remove(ByVal indice As Integer)
        ' An out-of-range index raises an error that is skipped, so nothing is removed.
        On Error Resume Next
        Remove(Item(indice))

    End Sub

    ''' <summary>
    ''' Example: with folder "D:\p" and Immagine "C:\x\foto.jpg", the code copies "D:\p\foto.jpg" to
    ''' "D:\p\Allegati\foto.jpg". File.Copy does not overwrite, so the copy fails if the target
    ''' already exists or the subfolder is missing.
    ''' </summary>
    Public Shared Sub Sposta(folder As String)
        On Error Resume Next
        Dim l As New Allegati.clCollezione_Allegati
        Dim filename As String = Path.Combine(folder, "Allegati.xml")
        If Not File.Exists(filename) Then Exit Sub
        l.Carica(filename)
        Dim nuovo As String
        For i As Integer = 0 To l.Count - 1

            filename = Path.GetFileName(l(i).Immagine)
            nuovo = Path.Combine(folder, "Allegati\" & filename)

            filename = Path.Combine(folder, filename)
            Err.Clear()
            File.Copy(filename, nuovo)
            ' The source file is deleted only after the copy succeeds, so no file is lost when a
            ' copy fails.
            If Err.Number = 0 Then File.Delete(filename)

        Next
    End Sub


#End Region

#Region "Salvataggio"

    Public Sub Salva(ByVal nomefile As String)
        ' StreamWriter replaces any existing file. Salva has no error handler, so failures reach
        ' the caller.
        Dim filestr As New StreamWriter(nomefile)
        Dim XMLfile As New XmlTextWriter(filestr)
        WriteXml(XMLfile)
        XMLfile.Close()
        filestr.Close()
    End Sub

    Public Sub Carica(ByVal nomeFile As String)
        ' Every failing step is skipped. A missing or malformed file leaves the collection as it
        ' was, plus any items read before the failure.
        On Error Resume Next
        Dim filestr As New StreamReader(nomeFile)
        Dim XMLfile As New XmlTextReader(filestr)
        XMLfile.DtdProcessing = DtdProcessing.Prohibit
        ' The collection is not cleared first, so the loaded items are appended to the existing
        ' ones.
        ReadXml(XMLfile)
        XMLfile.Close()
        filestr.Close()
    End Sub

#End Region

#Region "Serializzazione"

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Allegati")
        For i As Integer = 0 To Me.Count - 1
            Item(i).WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub

    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "" Then reader.MoveToContent()
        If reader.Name = "Allegati" Then
            reader.ReadStartElement("Allegati")
            If reader.Name = "Allegato" Then
                ' Each clAllegato.ReadXml consumes its whole element, which moves the reader to
                ' the next sibling. The loop ends at the first node that is not an Allegato
                ' element.
                While reader.Name = "Allegato"
                    Dim o As New clAllegato
                    o.ReadXml(reader)
                    Me.Add(CType(o, clAllegato))
                End While
            End If
            ' The closing tag is consumed only when the reader actually stands on it.
            If reader.Name = "Allegati" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

#End Region

#Region "Copia"
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim copia As New clCollezione_Allegati
        For i As Integer = 0 To Me.Count - 1
            ' Each item is cloned too, so edits to the copy's items leave the original untouched.
            copia.Add(CType(Item(i).Clone(), clAllegato))
        Next
        Clone = copia
    End Function
#End Region

End Class
End Namespace
