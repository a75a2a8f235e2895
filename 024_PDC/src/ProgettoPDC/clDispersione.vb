' Holds one element's thermal and geometric data (transmittance, areas, dimensions, overhang and
' obstruction sizes) and stores it as a single XML element "d" with short attribute keys. WriteXml
' always emits the core attributes, and emits the optional ones only when they differ from their
' default. ReadXml resets each optional field to that same default when its attribute is missing,
' so writing and then reading gives back the same values. Numbers are written with Str and read
' back with Val, which both use a dot as the decimal separator whatever the culture. Clone returns
' a field-by-field copy that keeps the same guid.
Imports System.Data.SqlServerCe
Imports System.Xml
Imports System.Xml.Serialization

Namespace ProgettoPDC
<Serializable> _
Partial Public Class clDispersione
    Implements System.ICloneable
    Implements IXmlSerializable


    Public nome As String ' Solo per elementi di tipo opaco
    Public U As Single ' Trasmittanza - W/m2K
    ''' <summary>
    ''' Each new instance gets a fresh GUID. ReadXml replaces it with the stored one and Clone
    ''' copies it unchanged, so a clone carries the same identifier as its source.
    ''' </summary>
    Public guid As String = System.Guid.NewGuid.ToString()
    Public Yie As Single ' Trasmittanza termica periodica
    Public iddb As Integer 'Riferimento all'ID dell'elemento nel database tipologie
    Public precalcolata As Boolean
    Public locale As String ' Solo per dispersioni dirette
    Public verso As String ' Solo per dispersioni dirette
    Public beta As Single ' Solo per dispersioni indirette
    ''' <summary>
    ''' An empty string means not set: WriteXml skips the attribute and ReadXml sets "" when the
    ''' attribute is absent.
    ''' </summary>
    Public disperde As String
    Public colore As Integer ' COLORE CHE SI USA PER CARATTERIZZARE L'ELEMENTO
    Public protetto As Integer
    Public icona As Integer
    Public sole As Integer
    Public sup As Single ' Superficie trasparente - Area daria (variante sup trasp al netto dei telai)
    Public L As Single ' Larghezza esterna
    Public H1 As Single ' Altezza nel locale
    Public H2 As Single ' Altezza esterna
    Public tipo As String ' Tipo: 0=parete,1=tetto,2=pavimento,3=tipo varie,4=tipo finestra,5=tipo porta,6=orizzontamento verso idraulico
    ''' <summary>
    ''' The "-" default is never written to XML, and ReadXml puts it back when the orienta attribute
    ''' is missing.
    ''' </summary>
    Public orienta As String = "-" ' Orientamento della facciata della struttura perimetrale
    Public guidStruttura As String ' Elemento opaco dalla quale l'elemento trasparente è stato inserito
    Public detrai As Single ' = mq da detrarre dalla parete
    Public indetrazione As Boolean ' E' una detrazione da elementi opachi
    ''' <summary>
    ''' The nine overhang values map to the XML keys ag1 to ag9 in declaration order. Each is stored
    ''' only when non-zero, and a missing key reads back as 0.
    ''' </summary>
    Public aggH_a As Single 'Aggetto orizzontale a
    Public aggH_b As Single 'Aggetto orizzontale b
    Public aggH_c As Single 'Aggetto orizzontale c
    Public aggVS_a As Single 'Aggetto verticale superiore a
    Public aggVS_b As Single 'Aggetto verticale superiore b
    Public aggVS_c As Single 'Aggetto verticale superiore c
    Public aggVD_a As Single 'Aggetto verticale destro a
    Public aggVD_b As Single 'Aggetto verticale destro b
    Public aggVD_c As Single 'Aggetto verticale destro c
    ''' <summary>
    ''' Stored under key ag11, while ost_H uses ag10, the reverse of the declaration order.
    ''' </summary>
    Public ost_L As Single ' Larghezza ostruzione
    Public ost_H As Single ' Altezza ostruzione


    Public Sub New()

    End Sub


    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' Any failing statement, such as converting a malformed attribute, is skipped and reading
        ' carries on, so the affected field keeps the value it had before.
        On Error Resume Next

        ' A reader still at the document start has an empty Name. MoveToContent advances it to the
        ' first element so the "d" check can match.
        If reader.Name = "" Then reader.MoveToContent()

        ' Any other element is left unread, and the object keeps its current values.
        If reader.Name = "d" Then

            nome = reader.GetAttribute("nome")
            locale = reader.GetAttribute("locale")
            verso = reader.GetAttribute("verso")
            ' iddb is assigned again from the "i" attribute further down, so that later value is
            ' the one kept.
            iddb = reader.GetAttribute("id")
            guid = reader.GetAttribute("GUID")
            colore = reader.GetAttribute("colore")
            ' MoveToAttribute serves only as a presence test here. It also moves the reader onto
            ' the attribute, which ReadStartElement later undoes.
            If reader.MoveToAttribute("disperde") Then
                disperde = reader.GetAttribute("disperde")
            Else
                disperde = ""
            End If
            If reader.MoveToAttribute("orienta") Then
                orienta = reader.GetAttribute("orienta")
            Else
                orienta = "-"
            End If
            If reader.MoveToAttribute("sole") Then
                sole = CInt(reader.GetAttribute("sole"))
            Else
                sole = 0
            End If
            If reader.MoveToAttribute("protetto") Then
                protetto = CInt(reader.GetAttribute("protetto"))
            Else
                protetto = 0
            End If
            If reader.MoveToAttribute("icona") Then
                icona = CInt(reader.GetAttribute("icona"))
            Else
                icona = 0
            End If
            ' Val reads the leading number using a dot separator, the same form Str writes. For
            ' example, " 1.5" is trimmed on write to "1.5" and reads back as 1.5.
            U = Val(reader.GetAttribute("u"))
            Yie = Val(reader.GetAttribute("y"))
            sup = Val(reader.GetAttribute("s"))
            L = Val(reader.GetAttribute("l"))
            H1 = Val(reader.GetAttribute("h1"))
            H2 = Val(reader.GetAttribute("h2"))
            beta = Val(reader.GetAttribute("beta"))
            tipo = reader.GetAttribute("t")
            guidStruttura = reader.GetAttribute("g")
            iddb = reader.GetAttribute("i")
            If reader.MoveToAttribute("if") Then
                ' The string written by CStr, for example "True", is converted implicitly to
                ' Boolean.
                indetrazione = reader.GetAttribute("if")
            Else
                indetrazione = False
            End If
            ' Unlike its neighbours this line has no Else branch. With no "ag" attribute, detrai
            ' keeps its prior value, which is 0 on a new instance.
            If reader.MoveToAttribute("ag") Then detrai = Val(reader.GetAttribute("ag"))
            If reader.MoveToAttribute("ag1") Then aggH_a = Val(reader.GetAttribute("ag1")) Else aggH_a = 0
            If reader.MoveToAttribute("ag2") Then aggH_b = Val(reader.GetAttribute("ag2")) Else aggH_b = 0
            If reader.MoveToAttribute("ag3") Then aggH_c = Val(reader.GetAttribute("ag3")) Else aggH_c = 0
            If reader.MoveToAttribute("ag4") Then aggVS_a = Val(reader.GetAttribute("ag4")) Else aggVS_a = 0
            If reader.MoveToAttribute("ag5") Then aggVS_b = Val(reader.GetAttribute("ag5")) Else aggVS_b = 0
            If reader.MoveToAttribute("ag6") Then aggVS_c = Val(reader.GetAttribute("ag6")) Else aggVS_c = 0

            If reader.MoveToAttribute("ag7") Then aggVD_a = Val(reader.GetAttribute("ag7")) Else aggVD_a = 0
            If reader.MoveToAttribute("ag8") Then aggVD_b = Val(reader.GetAttribute("ag8")) Else aggVD_b = 0
            If reader.MoveToAttribute("ag9") Then aggVD_c = Val(reader.GetAttribute("ag9")) Else aggVD_c = 0

            If reader.MoveToAttribute("ag10") Then ost_H = Val(reader.GetAttribute("ag10")) Else ost_H = 0
            If reader.MoveToAttribute("ag11") Then ost_L = Val(reader.GetAttribute("ag11")) Else ost_L = 0

            If reader.MoveToAttribute("pre") Then precalcolata = reader.GetAttribute("pre") Else precalcolata = False

            ' ReadStartElement moves the reader from the last attribute back to the element and
            ' consumes its start tag. WriteXml writes no content, so it produces a self-closing
            ' "d", and for that form this call consumes the whole element.
            reader.ReadStartElement("d")


            ' Only a non-empty "d" leaves an end tag to consume here. Consuming it puts the reader
            ' on the next sibling for the caller.
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' Any failing write is skipped, so one bad field drops only its own attribute rather than
        ' the whole element.
        On Error Resume Next

        writer.WriteStartElement("d")
        writer.WriteAttributeString("nome", nome)
        writer.WriteAttributeString("locale", locale)
        writer.WriteAttributeString("verso", verso)
        writer.WriteAttributeString("id", CStr(iddb))
        writer.WriteAttributeString("GUID", guid)
        writer.WriteAttributeString("colore", CStr(colore))
        ' The optional attributes below are written only when they differ from the defaults that
        ' ReadXml restores. This keeps the XML short without changing what is read back.
        If disperde <> "" Then writer.WriteAttributeString("disperde", disperde)
        If orienta <> "-" Then writer.WriteAttributeString("orienta", orienta)
        If sole <> 0 Then writer.WriteAttributeString("sole", CStr(sole))
        If protetto <> 0 Then writer.WriteAttributeString("protetto", CStr(protetto))
        If icona > 0 Then writer.WriteAttributeString("icona", (CStr(icona)))
        ' Str always uses a dot and prefixes a space to non-negative numbers, which Trim removes:
        ' 1.5 becomes " 1.5" and then "1.5".
        writer.WriteAttributeString("u", Str(U).Trim)
        writer.WriteAttributeString("y", Str(Yie).Trim)
        writer.WriteAttributeString("s", Str(sup).Trim)

        writer.WriteAttributeString("l", Str(L).Trim)
        writer.WriteAttributeString("h1", Str(H1).Trim)
        writer.WriteAttributeString("h2", Str(H2).Trim)

        writer.WriteAttributeString("beta", Str(beta).Trim)
        writer.WriteAttributeString("t", tipo.ToString)
        writer.WriteAttributeString("g", guidStruttura.ToString)
        ' The ID is written twice, as "id" and as "i", and ReadXml keeps the value from "i".
        writer.WriteAttributeString("i", iddb.ToString)

        ' Only True is written, as "True". ReadXml treats a missing "if" attribute as False.
        If indetrazione Then writer.WriteAttributeString("if", CStr(indetrazione))
        If detrai <> 0 Then writer.WriteAttributeString("ag", Str(detrai).Trim)

        If aggH_a <> 0 Then writer.WriteAttributeString("ag1", Str(aggH_a).Trim) Else aggH_a = 0
        If aggH_b <> 0 Then writer.WriteAttributeString("ag2", Str(aggH_b).Trim) Else aggH_b = 0
        If aggH_c <> 0 Then writer.WriteAttributeString("ag3", Str(aggH_c).Trim) Else aggH_c = 0

        If aggVS_a <> 0 Then writer.WriteAttributeString("ag4", Str(aggVS_a).Trim) Else aggVS_a = 0
        If aggVS_b <> 0 Then writer.WriteAttributeString("ag5", Str(aggVS_b).Trim) Else aggVS_b = 0
        If aggVS_c <> 0 Then writer.WriteAttributeString("ag6", Str(aggVS_c).Trim) Else aggVS_c = 0

        If aggVD_a <> 0 Then writer.WriteAttributeString("ag7", Str(aggVD_a).Trim) Else aggVD_a = 0
        If aggVD_b <> 0 Then writer.WriteAttributeString("ag8", Str(aggVD_b).Trim) Else aggVD_b = 0
        If aggVD_c <> 0 Then writer.WriteAttributeString("ag9", Str(aggVD_c).Trim) Else aggVD_c = 0

        If ost_H <> 0 Then writer.WriteAttributeString("ag10", Str(ost_H).Trim) Else ost_H = 0
        If ost_L <> 0 Then writer.WriteAttributeString("ag11", Str(ost_L).Trim) Else ost_L = 0

        If precalcolata Then writer.WriteAttributeString("pre", CStr(precalcolata))

        writer.WriteEndElement()

    End Sub
    ''' <summary>
    ''' No schema is supplied, which IXmlSerializable allows.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema

        Return Nothing
    End Function


    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim obj As clDispersione
        On Error Resume Next

        ' Every field is a value type or a String, so the shallow MemberwiseClone copy shares no
        ' mutable state with the original.
        obj = CType(Me.MemberwiseClone(), clDispersione)

        Return obj


    End Function

End Class
End Namespace
