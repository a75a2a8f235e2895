#Region "   ELEMENTI CON NOME, DESCRIZIONE E SIMILI"

''' <summary>
''' classe che contiene gli elementi per il bilanciamento
''' </summary>
<Serializable()> Public Class clAdduzione : Inherits clClasseBase : Implements ICloneable

    ''' <summary>
    ''' Stored in XML as element "LAgg", which is optional on read and defaults to 0.
    ''' </summary>
    Public Property LAggiuntiva As Single

    ''' <summary>
    ''' diametro interno del tubo. Assente per le funzioni: adduzione, collettore mandata e collettore ritorno
    ''' </summary>
    Public Property Di As Single

    ''' <summary>
    ''' diametro esterno del tubo (del tubo da usare come preisolato). Assente per le funzioni: adduzione, collettore mandata e collettore ritorno
    ''' </summary>
    Public Property De As Single

    ''' <summary>
    ''' lambda del tubo. Assente per le funzioni: adduzione, collettore mandata e collettore ritorno
    ''' </summary>
    Public Property LambDat As Single

    ''' <summary>
    ''' Marca del tubo
    ''' </summary>
    Public Property Marca As String
    ''' <summary>
    ''' Modello o codice del tubo.
    ''' </summary>
    Public Property Modello As String

    ''' <summary>
    ''' passo da utilizzare per il calcolo. Assente per le funzioni: adduzione, collettore mandata e collettore ritorno
    ''' </summary>
    Public Property Passo As Single


    Public Sub New()
        ' The base class uses TipoOggetto to tell element kinds apart.
        Me.TipoOggetto = E_TIPO_OGGETTO.ADDUZIONE
    End Sub

    ''' <summary>
    ''' calcola la lunghezza totale dell'oggetto o del sottooggetto utilizzato e ne aggiorna il componente LunghezzaDiCalcolo
    ''' </summary>
    Public Sub CalcolaLunghezza()
        ' Sums the segment lengths of the drawn polyline. Points (0,0),(3,4),(3,10) give 5 + 6
        ' = 11. Fewer than two points give 0.
        On Error Resume Next

        Dim Lunghezza As Single

        For cnt As Integer = 0 To istanzaDisegno.Punti.Count - 1
            ' The last point has no successor, so it adds no segment.
            If cnt < istanzaDisegno.Punti.Count - 1 Then
                Lunghezza += System.Math.Sqrt((istanzaDisegno.Punti(cnt + 1).X - istanzaDisegno.Punti(cnt).X) ^ 2 + (istanzaDisegno.Punti(cnt + 1).Y - istanzaDisegno.Punti(cnt).Y) ^ 2)
            End If
        Next

        Me.istanzaCalcolo.LunghezzaDiCalcolo = Lunghezza

    End Sub

    Public Overrides Function GetSchema() As System.Xml.Schema.XmlSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' ReadElementString reads in sequence, so this order must match WriteXml element by
    ''' element after the base data.
    ''' </summary>
    Public Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        MyBase.ReadXml(reader)

        Descrizione = reader.ReadElementString(NameOf(Descrizione))
        ' Val accepts only a dot as decimal separator, so a value written as "1,5" is read as
        ' 1.5 instead of 1.
        Di = Val(Replace(reader.ReadElementString(NameOf(Di)), ",", "."))
        De = Val(Replace(reader.ReadElementString(NameOf(De)), ",", "."))
        LambDat = Val(Replace(reader.ReadElementString(NameOf(LambDat)), ",", "."))
        Marca = reader.ReadElementString(NameOf(Marca))
        Modello = reader.ReadElementString(NameOf(Modello))

        Passo = Val(Replace(reader.ReadElementString(NameOf(Passo)), ",", "."))

        ' LAgg is read only if present, so files without it still load. It must stay the last
        ' element.
        If reader.Name = "LAgg" Then
            LAggiuntiva = Val(Replace(reader.ReadElementString("LAgg"), ",", "."))
        Else
            LAggiuntiva = 0
        End If


    End Sub

    Public Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        MyBase.WriteXml(writer)

        With Me

            writer.WriteElementString(NameOf(Descrizione), Descrizione)
            ' The Single is converted to text with the current culture and may contain a
            ' comma, which ReadXml converts back.
            writer.WriteElementString(NameOf(Di), Di)
            writer.WriteElementString(NameOf(De), De)
            writer.WriteElementString(NameOf(LambDat), LambDat)
            writer.WriteElementString(NameOf(Marca), Marca)
            writer.WriteElementString(NameOf(Modello), Modello)
            writer.WriteElementString(NameOf(Passo), Passo)
            writer.WriteElementString("LAgg", .LAggiuntiva)

        End With

    End Sub

    ''' <summary>
    ''' Deep copy by binary round trip. Every object reachable from here must be Serializable.
    ''' Any error makes the result Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim copiadelloggetto As New System.IO.MemoryStream
        Dim fmt As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        fmt.Serialize(copiadelloggetto, Me)

        ' Rewinds the stream, since after Serialize its position is at the end and Deserialize
        ' would read nothing.
        copiadelloggetto.Seek(0, IO.SeekOrigin.Begin)

        Dim copiaesatta As clAdduzione
        copiaesatta = fmt.Deserialize(copiadelloggetto)
        copiadelloggetto.Close()

        Return copiaesatta

    End Function

    ''' <summary>The room the supply duct starts in (GUID of one of the plant's rooms), set by registraLocale.</summary>
    Public Property GUID_Locale As String

    ''' <summary>Finds among the plant's rooms the one whose outline holds the duct's first point, and keeps its GUID.</summary>
    Public Sub registraLocale(locali As clCollezioneLocaliImpianti)
        If locali Is Nothing OrElse istanzaDisegno.Punti.Count = 0 Then Return
        Dim p = istanzaDisegno.Punti(0)
        GUID_Locale = ""
        For Each l As clLocaleImpianti In locali
            If l.Punti Is Nothing OrElse l.Punti.Count < 3 Then Continue For
            Dim dentro As Boolean = False
            Dim k As Integer = l.Punti.Count - 1
            For h As Integer = 0 To l.Punti.Count - 1
                If (l.Punti(h).Y > p.Y) <> (l.Punti(k).Y > p.Y) AndAlso p.X < (l.Punti(k).X - l.Punti(h).X) * (p.Y - l.Punti(h).Y) / (l.Punti(k).Y - l.Punti(h).Y) + l.Punti(h).X Then dentro = Not dentro
                k = h
            Next
            If dentro Then GUID_Locale = l.GUID : Return
        Next
    End Sub
End Class


''' <summary>
''' Adds only IDCollega_Proviene to the base data.
''' </summary>
<Serializable()> Public Class clCollega : Inherits clClasseBase : Implements ICloneable

    Public Property IDCollega_Proviene As String
    Public Sub New()
        Me.TipoOggetto = E_TIPO_OGGETTO.COLLEGA

    End Sub

    Public Overrides Function GetSchema() As System.Xml.Schema.XmlSchema
        Return Nothing
    End Function
    Public Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        MyBase.ReadXml(reader)
        ' Must follow the base data in the same order WriteXml emits it.
        IDCollega_Proviene = reader.ReadElementString(NameOf(IDCollega_Proviene))
    End Sub

    Public Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        MyBase.WriteXml(writer)
        writer.WriteElementString(NameOf(IDCollega_Proviene), IDCollega_Proviene)
    End Sub
    ''' <summary>
    ''' Same binary round-trip deep copy as clAdduzione.Clone, with Nothing returned on any
    ''' error.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim copiadelloggetto As New System.IO.MemoryStream
        Dim fmt As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        fmt.Serialize(copiadelloggetto, Me)

        copiadelloggetto.Seek(0, IO.SeekOrigin.Begin)

        Dim copiaesatta As clCollega
        copiaesatta = fmt.Deserialize(copiadelloggetto)
        copiadelloggetto.Close()

        Return copiaesatta

    End Function

End Class
#End Region
