' Holds the inputs and results of a deduction estimate. The input class keeps areas, a spending
' cap, a cost and four winter and summer performance levels, and derives the deductible cost and
' the intervention area percentage from them. The output class holds two flags, a percentage and
' an amount. Both classes write themselves to XML one element per property and clone by copying
' properties. Reading is positional, so each ReadXml must consume elements in the same order its
' WriteXml writes them.
Imports TERMOLOG.Archivi.clCertificazione_Immagini_Legge90
Namespace Certificazione
    Public Class Input_ValutazioneEcobonus
        Implements ICloneable, Xml.Serialization.IXmlSerializable

        Public Property Superficie As Double = 0

        Public Property InterventoSuStrutture As Boolean = False
        Public Property InterventoSuperficie As Double = 0

        ''' <summary>
        ''' The default equals the cap that RicalcolaLimiteSpesa sets for one unit.
        ''' </summary>
        Public Property LimiteSpesa As Double = 40000
        Public Property Costo As Double

        Public Property QualitàInverno1 As E_INDICATORE_PRESTAZIONI_ENERGETICHE = E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
        Public Property QualitàInverno2 As E_INDICATORE_PRESTAZIONI_ENERGETICHE = E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso


        Public Property QualitàEstate1 As E_INDICATORE_PRESTAZIONI_ENERGETICHE = E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
        Public Property QualitàEstate2 As E_INDICATORE_PRESTAZIONI_ENERGETICHE = E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso


#Region "Calcolati"
        ''' <summary>
        ''' Caps the cost at LimiteSpesa: a Costo of 55000 against 40000 gives 40000, while 25000
        ''' stays 25000.
        ''' </summary>
        Public ReadOnly Property CostoDetraibile As Double
            Get
                If Costo < LimiteSpesa Then
                    Return Costo
                Else
                    Return LimiteSpesa
                End If
            End Get
        End Property

        ''' <summary>
        ''' Intervention area as a percent of Superficie: 30 over 120 gives 25. A zero or negative
        ''' Superficie returns 0 rather than the infinity or NaN that Double division would produce.
        ''' </summary>
        Public ReadOnly Property InterventoSuperficiePerc As Double
            Get
                If Superficie > 0 Then
                    Return InterventoSuperficie / Superficie * 100
                Else
                    Return 0
                End If
            End Get
        End Property
#End Region

#Region "XML"
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
        Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            ' ReadElementString takes the next element in sequence, so the two "sup" reads pick up
            ' the first and then the second sup element. A failed read or conversion leaves that
            ' property unchanged, and execution moves to the next line.
            On Error Resume Next
            ' Val always reads a period as the decimal separator and skips the leading space that
            ' Str writes, so values round-trip regardless of culture.
            Superficie = Val(reader.ReadElementString("sup"))
            InterventoSuStrutture = CBool(reader.ReadElementString("suStr"))
            InterventoSuperficie = Val(reader.ReadElementString("sup"))
            LimiteSpesa = Val(reader.ReadElementString("limite"))
            ' The enums travel as their integer codes.
            QualitàInverno1 = CInt(Val(reader.ReadElementString("Qinv1")))
            QualitàInverno2 = CInt(Val(reader.ReadElementString("Qinv2")))

            QualitàEstate1 = CInt(Val(reader.ReadElementString("Qest1")))
            QualitàEstate2 = CInt(Val(reader.ReadElementString("Qest2")))


        End Sub
        Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            ' Str always writes a period as the decimal separator and adds a leading space for
            ' non-negative numbers, e.g. " 1234.5".
            writer.WriteElementString("sup", Str(Superficie))
            writer.WriteElementString("suStr", Str(InterventoSuStrutture))
            writer.WriteElementString("sup", Str(InterventoSuperficie))

            writer.WriteElementString("limite", Str(LimiteSpesa))
            ' The integer code is implicitly converted to text.
            writer.WriteElementString("Qinv1", CInt(QualitàInverno1))
            writer.WriteElementString("Qinv2", CInt(QualitàInverno2))
            writer.WriteElementString("Qest1", CInt(QualitàEstate1))
            writer.WriteElementString("Qest2", CInt(QualitàEstate2))
        End Sub

#End Region

#Region "Public Opzioni"

        ''' <summary>
        ''' Costo is copied too, even though the XML methods do not carry it.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next
            Dim c As New Input_ValutazioneEcobonus
            c.Superficie = Superficie
            c.InterventoSuStrutture = InterventoSuStrutture
            c.InterventoSuperficie = InterventoSuperficie

            c.LimiteSpesa = LimiteSpesa
            c.Costo = Costo
            c.QualitàInverno1 = QualitàInverno1
            c.QualitàInverno2 = QualitàInverno2


            c.QualitàEstate1 = QualitàEstate1
            c.QualitàEstate2 = QualitàEstate2
            Return c
        End Function

        ''' <summary>
        ''' Scales the cap at 40000 per unit, so 3 units give 120000. A count of 0 gives a cap of 0,
        ''' and CostoDetraibile then drops to 0 for any positive Costo.
        ''' </summary>
        Sub RicalcolaLimiteSpesa(ByVal numeroUI As Integer)
            LimiteSpesa = 40000 * numeroUI
        End Sub
#End Region

    End Class
    Public Class Output_ValutazioneEcobonus
        Implements ICloneable, Xml.Serialization.IXmlSerializable
        Public Property Superficie25 As Boolean = False
        Public Property MiglioratoPrestazione As Boolean = False
        Public Property DetrazionePerc As Double = 0
        Public Property Detrazione As Double = 0

#Region "XML"
        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
        ''' <summary>
        ''' Elements are read in the order WriteXml writes them. On failure, a property keeps its
        ''' previous value.
        ''' </summary>
        Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            Superficie25 = CBool(reader.ReadElementString("sup25"))
            MiglioratoPrestazione = CBool(reader.ReadElementString("qualita"))
            DetrazionePerc = Val(reader.ReadElementString("detp"))
            Detrazione = Val(reader.ReadElementString("det"))
        End Sub
        Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteElementString("sup25", Str(Superficie25))
            writer.WriteElementString("qualita", Str(MiglioratoPrestazione))
            writer.WriteElementString("detp", Str(DetrazionePerc))
            writer.WriteElementString("det", Str(Detrazione))
        End Sub

#End Region

#Region "Public Opzioni"

        Public Function Clone() As Object Implements ICloneable.Clone
            On Error Resume Next
            Dim c As New Output_ValutazioneEcobonus
            c.Superficie25 = Superficie25
            c.MiglioratoPrestazione = MiglioratoPrestazione
            c.DetrazionePerc = DetrazionePerc
            c.Detrazione = Detrazione
            Return c
        End Function

        ''' <summary>
        ''' Restores the same values the properties are declared with.
        ''' </summary>
        Public Sub Clear()
            Superficie25 = False
            MiglioratoPrestazione = False
            DetrazionePerc = 0
            Detrazione = 0
        End Sub
#End Region

    End Class
End Namespace
