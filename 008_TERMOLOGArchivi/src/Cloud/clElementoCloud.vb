' Holds archive items exchanged with the cloud as XML. ElementiCloud is a list of ElementoCloud,
' and each item carries a type, a date, a description, a protection flag and an opaque XML
' payload. Both classes write a compact form with one-letter names and read either that form or
' the long names. The list writer delegates each item to ElementoCloud.WriteXml, and the list
' reader reads a count first and then exactly that many items. A separate routine gives rows of
' seven local archive tables fresh GUIDs, and two small classes describe event participants.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi
Imports System.IO
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Cloud
Imports System.Xml.Serialization

Namespace Cloud
    Public Class ElementiCloud : Inherits List(Of ElementoCloud) : Implements IXmlSerializable
        Sub New()

        End Sub
        ''' <summary>
        ''' Parses a whole string; the first Read positions the reader where ReadXml expects it. An
        ''' error leaves the list holding whatever items were added before the failure.
        ''' </summary>
        Public Sub FromXML(xml As String)
            On Error Resume Next
            Dim rd As New Xml.XmlTextReader(New StringReader(xml))
            rd.Read()
            Me.ReadXml(rd)
            rd.Close()
        End Sub 'FromXML

        ''' <summary>
        ''' Serialises into a memory stream and flushes the XML writer so its buffered text reaches
        ''' the stream, then rewinds and reads the result back as a string. An error returns an
        ''' empty or partial string.
        ''' </summary>
        Public Overloads Function ToXML() As String
            On Error Resume Next
            Dim str As String = "", my As New MemoryStream()
            Using sws As New StreamWriter(my)
                Dim wr As New Xml.XmlTextWriter(sws)
                Me.WriteXml(wr)
                wr.Flush()
                my.Position = 0
                Dim sr As New StreamReader(my)
                str = sr.ReadToEnd()
            End Using
            Return str
        End Function 'ToXML

        ''' <summary>
        ''' Gives each row of seven archive tables a new random GUID, overwriting any existing
        ''' value; in PontiTermici and Materiali only rows with Protetto=0 are changed. The id is
        ''' inserted unquoted, so it must be usable as a SQL literal as it stands.
        ''' </summary>
        Public Shared Sub CreaGUIDUnivociPerInstallazione()
            On Error Resume Next
            Dim cn As SqlCeConnection  'definita su helperdb'
            clHelperDBSqlCE.ApriConnessione(cn, Strumenti.Programma.Nome_db, True)
            Dim cm As SqlCeCommand = cn.CreateCommand

            Dim tabella As String
            Dim idp As String
            Dim rd As SqlCeDataReader
            For i = 1 To 7
                Select Case i
                    Case 1
                        tabella = "Anagrafica"
                        idp = "IDAnagrafica"
                    Case 2
                        tabella = "ArchivioCombustibili"
                        idp = "ID"
                    Case 3
                        tabella = "Precalcolate"
                        idp = "id"
                    Case 4
                        tabella = "Struttura"
                        idp = "idStruttura"
                    Case 5
                        tabella = "Finestre"
                        idp = "idFinestra"
                    Case 6
                        tabella = "PontiTermici"
                        idp = "idponte"
                    Case 7
                        tabella = "Materiali"
                        idp = "idMateriale"
                End Select
                cm.CommandText = "SELECT * FROM " & tabella
                If i = 6 Or i = 7 Then
                    cm.CommandText &= " WHERE Protetto=0"
                End If
                rd = Nothing
                rd = cm.ExecuteReader
                If rd Is Nothing Then Continue For
                ' The UPDATE statements are collected while reading and run only after the reader
                ' is closed, because the same command object carries both the query and the
                ' updates.
                Dim sqlupdate As New List(Of String)
                Dim gid As String = ""
                While rd.Read
                    gid = Guid.NewGuid.ToString
                    sqlupdate.Add("UPDATE " & tabella & String.Format(" SET [GUID]='{0}' WHERE {1}={2}", gid, idp, rd.Item(idp)))
                End While
                rd.Close()
                For Each s In sqlupdate
                    cm.CommandText = s
                    cm.ExecuteNonQuery()
                Next
            Next

            clHelperDBSqlCE.ChiudiDB(cn)

        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' When the reader is not yet on a named node, skip to the first content node so the
            ' name test below works.
            If reader.Name = vbNullString Then reader.MoveToContent()
            ' Accepts the short root x with count n, or the long root ElementiCloud with count
            ' Num. The count alone decides how many children are read, so n="2" reads two items
            ' and then expects the closing tag.
            If reader.Name = "x" OrElse reader.Name = "ElementiCloud" Then
                Dim num As Integer
                If (reader.MoveToAttribute("Num")) Then
                    num = reader.GetAttribute("Num")
                Else
                    num = reader.GetAttribute("n")
                End If

                reader.ReadStartElement()
                For i = 1 To num
                    Dim o As New ElementoCloud
                    o.ReadXml(reader)
                    Me.Add(o)
                Next
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            ' Only the short form is written; the n attribute tells ReadXml how many items follow.
            writer.WriteStartElement("x") 'numerici piccoli
            writer.WriteAttributeString("n", Me.Count.ToString)
            For i = 0 To Me.Count - 1
                Me(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub
    End Class
    Public Class ElementoCloud : Implements IXmlSerializable
        ''' <summary>
        ''' Stored as its integer value in attribute l, so Finestra is written as 3; the member
        ''' order fixes the stored codes.
        ''' </summary>
        Enum E_ELEMENTO
            Nullo
            Materiale
            Opaca
            Finestra
            Pavimento
            Precalcolata
            Anagrafica
            PonteTermico
        End Enum

#Region "Proprietà"
        Property Elemento As E_ELEMENTO
        ''' <summary>
        ''' Opaque payload of the item, written as the text of the child element d.
        ''' </summary>
        Property XML() As String = ""
        Property Data As Date
        Property Descrizione As String
        Property Protetto As Boolean = False

#End Region

        Public Sub New()
            ' Both constructors stamp the item with the current time, and ReadXml overwrites it.
            Data = Now
        End Sub

        Public Sub New(_elemento As E_ELEMENTO, _descrizione As String, _xml As String)
            Me.Descrizione = _descrizione
            Me.XML = _xml
            Me.Elemento = _elemento
            Data = Now
        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            If reader.Name = vbNullString Then reader.MoveToContent()
            ' Each attribute is looked up by its long name first and then by its one-letter name,
            ' so either form loads.
            If reader.Name = "e" OrElse reader.Name = "ElementoCloud" Then
                If (reader.MoveToAttribute("Data")) Then
                    Data = reader.GetAttribute("Data")
                Else
                    Data = reader.GetAttribute("d") 'data
                End If
                If (reader.MoveToAttribute("Protetto")) Then
                    Protetto = reader.GetAttribute("Protetto")
                Else
                    Protetto = reader.GetAttribute("p") ' booleano
                End If
                If (reader.MoveToAttribute("Descrizione")) Then
                    Descrizione = reader.GetAttribute("Descrizione")
                Else
                    Descrizione = reader.GetAttribute("s") 'stringa
                End If
                If (reader.MoveToAttribute("Elemento")) Then
                    Elemento = reader.GetAttribute("Elemento")
                Else
                    Elemento = reader.GetAttribute("l")  'letture efficiente
                End If
                ' Steps into the element, reads the payload from its single child element, then
                ' consumes the closing tag, leaving the reader on the next item for the list loop.
                reader.ReadStartElement()
                XML = reader.ReadElementString
                reader.ReadEndElement()
            End If
        End Sub
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("e") 'classe elemento
            ' Date and Boolean values go through VB's default conversion to text, and ReadXml
            ' converts them back by the same implicit conversion.
            writer.WriteAttributeString("d", Me.Data) 'data
            writer.WriteAttributeString("p", Me.Protetto) 'protetto 
            writer.WriteAttributeString("s", Me.Descrizione) 'descrizione 
            writer.WriteAttributeString("l", CInt(Me.Elemento)) 'tipo
            writer.WriteElementString("d", Me.XML) 'dati compressi

            writer.WriteEndElement()
        End Sub
        ''' <summary>
        ''' Late-bound: it works on any object that exposes a ReadXml taking a reader, and it does
        ''' nothing when the object is Nothing.
        ''' </summary>
        Public Shared Sub FromXML(xml As String, ByRef oggetto As Object)
            On Error Resume Next
            If oggetto Is Nothing Then Exit Sub
            Dim rd As New Xml.XmlTextReader(New StringReader(xml))
            rd.Read()
            oggetto.ReadXml(rd)
            rd.Close()
        End Sub 'FromXML

        Public Shared Function ToXML(oggetto As Object) As String
            On Error Resume Next
            Dim str As String = "", my As New MemoryStream()
            Using sws As New StreamWriter(my)
                Dim wr As New Xml.XmlTextWriter(sws)
                oggetto.WriteXml(wr)
                wr.Flush()
                my.Position = 0
                Dim sr As New StreamReader(my)
                str = sr.ReadToEnd()
            End Using
            ' Every apostrophe in the output is replaced with an acute accent, and FromXML does
            ' not turn it back.
            str = str.Replace("'", "´")
            Return str
        End Function 'ToXML

    End Class  'classe

    ''' <summary>
    ''' Pairs a participant's e-mail with an enabled flag, which defaults to False.
    ''' </summary>
    Public Class clPartecipante
        Property Email As String
        Property Abilitato As Boolean
        Sub New()

        End Sub
        Sub New(_email As String, Optional _abiliatato As Boolean = False)
            Me.Abilitato = _abiliatato
            Me.Email = _email
        End Sub

    End Class
    Public Class clPartecipanti : Inherits List(Of clPartecipante)
        Sub New()

        End Sub

    End Class

End Namespace
