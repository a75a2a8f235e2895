Imports System.IO
Imports System.Xml
Namespace Edificio
<Serializable()>
Public Class clZR_Collezione_Apparecchiature_UmDeum
    Inherits List(Of clZR_Apparecchiatura_UmDeum)

    ''' <summary>
    ''' Matches on the equipment kind only, so two items of the same kind count as the same. item
    ''' must not be Nothing.
    ''' </summary>
    Public Function esisteItem(ByVal item As clZR_Apparecchiatura_UmDeum) As Boolean

        For i = 0 To Count - 1
            If Me(i).Apparecchiatura = item.Apparecchiatura Then Return True
        Next
        Return False

    End Function

    Public Function FindByENUM(ByVal apparecchiatura As clZR_Apparecchiatura_UmDeum.E_APPARECCHIATURA) As clZR_Apparecchiatura_UmDeum

        For i = 0 To Count - 1
            If Me(i).Apparecchiatura = apparecchiatura Then Return Me(i)
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Carica le apparecchiature dell'impianto, selezionate per la ZR identificata dal folderTemp e dall'ID
    ''' </summary>
    Public Sub CaricaDaXML(ByVal folderTemp As String, ByVal IDZR As Integer)

        Dim pathXML As String = nomeFileXMLUtilizzato(folderTemp, IDZR)

        Dim f As New FileInfo(pathXML)

        ' A missing file leaves the current contents untouched, because only ReadXml clears the
        ' list.
        If f.Exists = False Then Exit Sub

        Using reader As New StreamReader(pathXML)
            Dim x As XmlReader
            ' With no resolver, external DTDs and entities are not fetched.
            x = New XmlTextReader(CType(reader, IO.TextReader)) With {.XmlResolver = Nothing}
            Me.ReadXml(x)
            x.Close()
            reader.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Salva le apparecchiature dell'impianto, relative a una specifica ZR (identificata dal folderTemp e dall'ID)
    ''' </summary>
    ''' <param name="folderTemp"></param>
    ''' <remarks></remarks>
    Public Sub SalvaXML(ByVal folderTemp As String, ByVal IDZR As Integer)

        ' Id 0 is never saved, so loading for 0 finds a file only if it was written some other
        ' way.
        If IDZR = 0 Then Exit Sub 'in questa occasione IDZR dovrebbe essere l'id di una zona riscaldata.

        Dim pathXML As String = nomeFileXMLUtilizzato(folderTemp, IDZR)
        Directory.CreateDirectory(Path.Combine(folderTemp, "input"))

        Using writer As New StreamWriter(pathXML)
            Dim x As XmlWriter
            x = New XmlTextWriter(CType(writer, IO.TextWriter))
            Me.WriteXml(x)
            x.Close()
            writer.Close()
        End Using

    End Sub

    Public Shared Function nomeFileXMLUtilizzato(folderTemp As String, IDZR As Integer) As String
        ' For example, folder "T" and Id 5 give
        ' "T\input\ZR_Collezione_Apparecchiature_UmDeum_5.xml". SalvaXML makes the input folder
        ' when it is missing.
        Return Path.Combine(folderTemp, "input\ZR_Collezione_Apparecchiature_UmDeum_" + IDZR.ToString + ".xml")

    End Function

    ''' <summary>
    ''' dovrebbe gestire anche situazioni in cui le sue sotto classi già implementano ReadXml
    ''' </summary>
    ''' <param name="reader"></param>
    ''' <remarks></remarks>
    Public Sub ReadXml(ByVal reader As XmlReader)
        Me.Clear()

        ' Moves onto the root element. WriteXml writes no XML declaration, so the root is the
        ' first node.
        reader.Read()

        If reader.Name = "ZR_Collezione_Apparecchiature_UmDeum" Then

            reader.ReadStartElement("ZR_Collezione_Apparecchiature_UmDeum")

            ' Each item's ReadXml has to move the reader past its own element, or this loop never
            ' ends.
            While reader.Name = "item"

                Dim item As New clZR_Apparecchiatura_UmDeum
                item.ReadXml(reader)
                Me.Add(item)
                item = Nothing
            End While

            ' An empty name means the input has ended, so there is no end tag left to read.
            If reader.Name = "" Then Exit Sub

            reader.ReadEndElement()
        End If

    End Sub
    ''' <summary>
    ''' dovrebbe gestire anche situazioni in cui le sue sotto classi già implementano WriteXml
    ''' </summary>
    ''' <param name="writer"></param>
    ''' <remarks></remarks>
    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        ' This name has to match the one ReadXml checks, or saved files load as empty.
        writer.WriteStartElement("ZR_Collezione_Apparecchiature_UmDeum")

        For Each it As clZR_Apparecchiatura_UmDeum In Me
            it.WriteXml(writer)
        Next

        writer.WriteEndElement()

    End Sub

End Class
End Namespace
