' Represents one recommendation: a text, an icon name and a field it belongs to, chosen from the
' nested E_AMBITO enumeration and shown as an Italian label through AmbitoString. Each instance
' gets a new GUID when created, and both Clone and XML reading carry it over, so copies and
' reloaded items keep the same identity. XML serialization is hand-written as a compact element r
' holding children g, t, a and i, and ReadXml expects them in exactly the order WriteXml produces.
Imports System.Xml.Serialization

Namespace ProgettoSostenibilita

    Public Class clSostenibilita_Raccomandazione
        Implements ICloneable
        Implements System.Xml.Serialization.IXmlSerializable

        Public Property GUID As String = System.Guid.NewGuid.ToString
        Public Property Text As String 'testo della raccomandazione
        Public Property Icona As String 'icona
        Public Property Ambito As E_AMBITO = E_AMBITO.generale

        Public ReadOnly Property AmbitoString As String
            Get
                Select Case Ambito
                    Case E_AMBITO.generale
                        Return "Generale"
                    Case E_AMBITO.edificio
                        Return "Edificio"
                    Case E_AMBITO.cappotto
                        Return "Cappotto"
                    Case E_AMBITO.fotovoltaico
                        Return "Fotovoltaico"
                    Case E_AMBITO.solaretermico
                        Return "Solare termico"
                    Case E_AMBITO.generatore
                        Return "Generatore"
                    Case E_AMBITO.geotermia
                        Return "Geotermia"
                    Case E_AMBITO.colonnine
                        Return "Colonnine"
                    Case E_AMBITO.tettoverde
                        Return "Tetto giardino"
                    Case E_AMBITO.facciataventilata
                        Return "Facciata ventilata"
                    Case E_AMBITO.relamping
                        Return "Relamping"
                    ' Any value outside the eleven named members, such as one cast from an unknown
                    ' integer, yields an empty label.
                    Case Else
                        Return ""
                End Select
            End Get
        End Property

        Public Sub New()

        End Sub

        Public Sub New(ByVal _ambito As E_AMBITO)
            Ambito = _ambito
        End Sub

        ''' <summary>
        ''' The GUID is copied rather than regenerated, so a clone carries the same GUID as its
        ''' source.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim r As New clSostenibilita_Raccomandazione()
            r.Text = Text
            r.Icona = Icona
            r.Ambito = Ambito
            r.GUID = GUID
            Return r
        End Function

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As Xml.XmlReader) Implements IXmlSerializable.ReadXml
            ' Any failure while reading is swallowed and the next statement runs, so missing or
            ' bad data leaves the defaults in place instead of raising.
            On Error Resume Next
            If reader.Name = "r" Then
                reader.ReadStartElement()
                ' Each child is read only if it is the current node; a child out of order makes
                ' the checks after it miss, and those fields keep their defaults.
                If reader.Name = "g" Then GUID = reader.ReadElementString()
                If reader.Name = "t" Then Text = reader.ReadElementString()
                ' The text is converted implicitly to the enum, so "3" becomes fotovoltaico.
                If reader.Name = "a" Then Ambito = reader.ReadElementString()
                If reader.Name = "i" Then Icona = reader.ReadElementString()
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As Xml.XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("r")
            writer.WriteElementString("g", GUID)
            writer.WriteElementString("t", Text)
            ' The enum is written as its numeric value, for example cappotto as "2", which is the
            ' form ReadXml converts back.
            writer.WriteElementString("a", Ambito)
            writer.WriteElementString("i", Icona)
            writer.WriteEndElement()
        End Sub

        Enum E_AMBITO
            generale = 0
            edificio = 1
            cappotto = 2
            fotovoltaico = 3
            solaretermico = 4
            generatore = 5
            geotermia = 6
            colonnine = 7
            tettoverde = 8
            facciataventilata = 9
            relamping = 10
        End Enum

    End Class

End Namespace
