' Holds one heat-meter reading: code, unit, readings L1, L2 and L2N, energy values, cost, and the
' meter's state and position. The XmlAttribute names l1 to l13 apply when an XmlSerializer handles
' the type. ReadXml and WriteXml use their own element layout with full names, so the two formats
' cannot be swapped. Clone passes this type to Serializzatore.Clone.
Imports rensatra.Serializzatore

Namespace Contabilizzazione

    <Serializable()> <Xml.Serialization.XmlRootAttribute("Lettura")> Public Class LetturaContatoreCalore
        Implements ICloneable

        Enum E_POSIZIONE_CONTATORE
            Partenza = 0
            Arrivo
            Diramazione
        End Enum

        Enum E_STATO_CONTATORE
            Funzionante = 0
            NonFunzionante
            NonInstallato
            SostituitoDuranteLaStagione
        End Enum

        <Xml.Serialization.XmlAttribute("l1")> Public Property Codice As String = ""
        ''' <summary>
        ''' Gets a new value at construction; ReadXml overwrites it with the stored one, so identity
        ''' survives save and load.
        ''' </summary>
        <Xml.Serialization.XmlAttribute("l2")> Public Property GUID As String = System.Guid.NewGuid.ToString
        <Xml.Serialization.XmlAttribute("l3")> Public Property UM As String = "kWh"
        <Xml.Serialization.XmlAttribute("l4")> Public Property CostoUnitario As Double

        <Xml.Serialization.XmlAttribute("l5")> Public Property Spesa As Double
        <Xml.Serialization.XmlAttribute("l6")> Public Property Qve As Double

        <Xml.Serialization.XmlAttribute("l7")> Public Property L1 As Double = 0
        <Xml.Serialization.XmlAttribute("l8")> Public Property L2 As Double = 0
        <Xml.Serialization.XmlAttribute("l9")> Public Property NuovoContatore As Boolean = False
        <Xml.Serialization.XmlAttribute("l10")> Public Property L2N As Double = 0
        <Xml.Serialization.XmlAttribute("l11")> Public Property Qct As Double = 0
        <Xml.Serialization.XmlAttribute("l12")> Public Property StatoContatore As E_STATO_CONTATORE = E_STATO_CONTATORE.Funzionante
        <Xml.Serialization.XmlAttribute("l13")> Public Property PosizioneContatore As E_POSIZIONE_CONTATORE = E_POSIZIONE_CONTATORE.Partenza

        ''' <summary>
        ''' Only NonFunzionante counts; NonInstallato and SostituitoDuranteLaStagione still count as
        ''' readable.
        ''' </summary>
        Public ReadOnly Property NonLeggibile As Boolean
            Get
                Return StatoContatore = E_STATO_CONTATORE.NonFunzionante
            End Get
        End Property

        ''' <summary>
        ''' Reads only when the reader is on LetturaContatoreCalore, expecting elements in the order
        ''' WriteXml writes them; any failed step is skipped by On Error Resume Next.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As Xml.XmlReader)
            On Error Resume Next
            If reader.Name = "LetturaContatoreCalore" Then
                reader.ReadStartElement("LetturaContatoreCalore")
                Me.GUID = reader.ReadElementString("GUID")
                Me.UM = reader.ReadElementString("UM")

                Me.L1 = Val(reader.ReadElementString("L1"))
                Me.L2 = Val(reader.ReadElementString("L2"))
                Me.L2N = Val(reader.ReadElementString("L2N"))
                Me.Qct = Val(reader.ReadElementString("Qct"))
                ' Converts the True or False text that WriteXml wrote through VB's implicit
                ' string-to-Boolean conversion.
                Me.NuovoContatore = reader.ReadElementString("NuovoContatore")
                Me.Qve = Val(reader.ReadElementString("Qve"))
                Me.Spesa = Val(reader.ReadElementString("Spesa"))
                Me.CostoUnitario = Val(reader.ReadElementString("CostoUnitario"))

                ' nl is derived from StatoContatore, so its value is read past and discarded.
                If reader.Name = "nl" Then
                    reader.ReadElementString()
                End If
                ' nf, cod and st are optional: when one is absent its default (Partenza, empty
                ' code, Funzionante) is set instead of keeping the earlier value. nf and st hold
                ' the enum's integer as text.
                If reader.Name = "nf" Then
                    Me.PosizioneContatore = reader.ReadElementString()
                Else
                    Me.PosizioneContatore = E_POSIZIONE_CONTATORE.Partenza
                End If
                If reader.Name = "cod" Then
                    Me.Codice = reader.ReadElementString()
                Else
                    Me.Codice = ""
                End If
                If reader.Name = "st" Then
                    Me.StatoContatore = reader.ReadElementString()
                Else
                    Me.StatoContatore = E_STATO_CONTATORE.Funzionante
                End If
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As Xml.XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("LetturaContatoreCalore")
            writer.WriteElementString("GUID", Me.GUID)
            writer.WriteElementString("UM", Me.UM)

            writer.WriteElementString("L1", Str(Me.L1))
            writer.WriteElementString("L2", Str(Me.L2))
            writer.WriteElementString("L2N", Str(Me.L2N))
            writer.WriteElementString("Qct", Str(Me.Qct))
            writer.WriteElementString("NuovoContatore", Me.NuovoContatore)
            writer.WriteElementString("Qve", Str(Me.Qve))
            writer.WriteElementString("Spesa", Str(Me.Spesa))
            writer.WriteElementString("CostoUnitario", Str(Me.CostoUnitario))

            ' The values are written as text by implicit conversion; positions and states go out
            ' as integers, for example Diramazione as 2.
            writer.WriteElementString("nl", Me.NonLeggibile)
            writer.WriteElementString("nf", CInt(Me.PosizioneContatore))
            ' cod is left out when Codice is empty, and ReadXml then restores the empty default.
            If Me.Codice <> "" Then
                writer.WriteElementString("cod", Me.Codice)
            End If
            writer.WriteElementString("st", CInt(Me.StatoContatore))
            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Serializzatore.Clone(Me, GetType(LetturaContatoreCalore))
        End Function
    End Class
End Namespace
