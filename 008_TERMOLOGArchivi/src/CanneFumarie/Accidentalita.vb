' Models one fitting of a flue run as a type from E_ACCIDENTALITA, a value and a count. It also
' provides a fixed per-type coefficient table through the shared ValoreZ, which never reads or
' writes the instance fields. Copies are made with Clone. XML persistence goes through ReadXml and
' WriteXml, which agree on one PerditaDiCarico element holding Tipo, Valore and Numero children in
' that order. Both XML methods suppress errors, so a bad document yields a partly filled object
' instead of an exception.
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Xml.Schema
Imports System.ComponentModel

Namespace CanneFumarie
<Serializable()>
Public Class Accidentalita
    Implements ICloneable, IXmlSerializable

    ''' <summary>
    ''' Values 0 to 55 each carry a Description attribute holding the label text. The labels give
    ''' the bend angle, the R/Dn or a/Dn ratio, the segment count, or the area ratio that the member
    ''' name abbreviates.
    ''' </summary>
    Public Enum E_ACCIDENTALITA
        <Description("Non assegnato")> NON_ASSEGNATO = 0
        <Description("Piega a 10°")> PIEGA_10 = 1
        <Description("Piega a 30°")> PIEGA_30 = 2
        <Description("Piega a 45°")> PIEGA_45 = 3
        <Description("Piega a 60°")> PIEGA_60 = 4
        <Description("Piega a 90°")> PIEGA_90 = 5
        <Description("Curva a 90° R/Dn 0.5")> CURVA_90_RD_05 = 6
        <Description("Curva a 90° R/Dn 0.75")> CURVA_90_RD_075 = 7
        <Description("Curva a 90° R/Dn 1.0")> CURVA_90_RD_1 = 8
        <Description("Curva a 90° R/Dn 1.5")> CURVA_90_RD_15 = 9
        <Description("Curva a 90° R/Dn 2.0")> CURVA_90_RD_2 = 10
        <Description("Curva a 60° R/Dn 0.5")> CURVA_60_RD_05 = 11
        <Description("Curva a 60° R/Dn 0.75")> CURVA_60_RD_075 = 12
        <Description("Curva a 60° R/Dn 1.0")> CURVA_60_RD_1 = 13
        <Description("Curva a 60° R/Dn 1.5")> CURVA_60_RD_15 = 14
        <Description("Curva a 60° R/Dn 2.0")> CURVA_60_RD_2 = 15
        <Description("Curva a 2 segmenti 90° a/Dn 1.0")> CURVA_90_SEG_2_Ad_1 = 16
        <Description("Curva a 2 segmenti 90° a/Dn 1.5")> CURVA_90_SEG_2_Ad_15 = 17
        <Description("Curva a 2 segmenti 90° a/Dn 2.0")> CURVA_90_SEG_2_Ad_2 = 18
        <Description("Curva a 2 segmenti 90° a/Dn 3.0")> CURVA_90_SEG_2_Ad_3 = 19
        <Description("Curva a 2 segmenti 90° a/Dn 5.0")> CURVA_90_SEG_2_Ad_5 = 20
        <Description("Curva a 3 segmenti 90° a/Dn 1.0")> CURVA_90_SEG_3_Ad_1 = 21
        <Description("Curva a 3 segmenti 90° a/Dn 1.5")> CURVA_90_SEG_3_Ad_15 = 22
        <Description("Curva a 3 segmenti 90° a/Dn 2.0")> CURVA_90_SEG_3_Ad_2 = 23
        <Description("Curva a 3 segmenti 90° a/Dn 3.0")> CURVA_90_SEG_3_Ad_3 = 24
        <Description("Curva a 3 segmenti 90° a/Dn 5.0")> CURVA_90_SEG_3_Ad_5 = 25
        <Description("Curva a 4 segmenti 90° a/Dn 1.0")> CURVA_90_SEG_4_Ad_1 = 26
        <Description("Curva a 4 segmenti 90° a/Dn 1.5")> CURVA_90_SEG_4_Ad_15 = 27
        <Description("Curva a 4 segmenti 90° a/Dn 2.0")> CURVA_90_SEG_4_Ad_2 = 28
        <Description("Curva a 4 segmenti 90° a/Dn 3.0")> CURVA_90_SEG_4_Ad_3 = 29
        <Description("Curva a 4 segmenti 90° a/Dn 5.0")> CURVA_90_SEG_4_Ad_5 = 30
        <Description("Riduzione A2/A1 0.4")> RIDUZIONE_04 = 31
        <Description("Riduzione A2/A1 0.6")> RIDUZIONE_06 = 32
        <Description("Riduzione A2/A1 0.8")> RIDUZIONE_08 = 33
        <Description("Allargamento A1/A2 0")> ALLARGAMENTO_00 = 34
        <Description("Allargamento A1/A2 0.2")> ALLARGAMENTO_02 = 35
        <Description("Allargamento A1/A2 0.4")> ALLARGAMENTO_04 = 36
        <Description("Allargamento A1/A2 0.6")> ALLARGAMENTO_06 = 37
        <Description("Allargamento A1/A2 0.8")> ALLARGAMENTO_08 = 38
        <Description("Allargamento A1/A2 1.0")> ALLARGAMENTO_1 = 39
        <Description("Riduzione gamma= 30° A1/A2 0.10")> RESTRINGIMENTO_SVASATO_30_01 = 40
        <Description("Riduzione gamma= 30° A1/A2 0.25")> RESTRINGIMENTO_SVASATO_30_025 = 41
        <Description("Riduzione gamma= 30° A1/A2 0.45")> RESTRINGIMENTO_SVASATO_30_045 = 42
        <Description("Riduzione gamma= 60° A1/A2 0.10")> RESTRINGIMENTO_SVASATO_60_01 = 43
        <Description("Riduzione gamma= 60° A1/A2 0.25")> RESTRINGIMENTO_SVASATO_60_025 = 44
        <Description("Riduzione gamma= 60° A1/A2 0.45")> RESTRINGIMENTO_SVASATO_60_045 = 45
        <Description("Riduzione gamma= 90° A1/A2 0.10")> RESTRINGIMENTO_SVASATO_90_01 = 46
        <Description("Riduzione gamma= 90° A1/A2 0.25")> RESTRINGIMENTO_SVASATO_90_025 = 47
        <Description("Riduzione gamma= 90° A1/A2 0.45")> RESTRINGIMENTO_SVASATO_90_045 = 48
        <Description("Innesto 90° ")> INNESTO_90 = 49
        <Description("Innesto 45°")> INNESTO_45 = 50
        <Description("Comignolo H/Dn 0.5")> COPERTURA_HD_05 = 51
        <Description("Comignolo H/Dn 1.0")> COPERTURA_HD_10 = 52
        <Description("Terminale")> TERMINALE = 53
        <Description("Ramificazione")> RAMIFICAZIONI = 54
        <Description("Valore utente")> UTENTE = 55
        ' members the CanneFumarie program (010) names
        ACCIDENTALITA_NONE = NON_ASSEGNATO
        ''' <summary>
        ''' Unlike 0 to 55, this member has no Description attribute. ACCIDENTALITA_NONE on the line
        ''' above is only a second name for value 0, so it is indistinguishable from NON_ASSEGNATO
        ''' once stored or serialized.
        ''' </summary>
        ACCIDENTALITA_PERSONALIZZATA = 56
    End Enum

    ''' <summary>
    ''' Held independently of ValoreZ(Tipo): nothing in this class copies the table coefficient into
    ''' this field or checks that they agree.
    ''' </summary>
    Private pValore As Double
    ''' <summary>
    ''' A Double rather than an integer, so fractional counts survive the XML round trip.
    ''' </summary>
    Private pNumero As Double
    Private pTipo As E_ACCIDENTALITA

    Public Property Valore As Double
        Get
            Return pValore
        End Get
        Set(ByVal value As Double)
            pValore = value
        End Set
    End Property
    Public Property Numero As Double
        Get
            Return pNumero
        End Get
        Set(ByVal value As Double)
            pNumero = value
        End Set
    End Property
    Public Property Tipo As E_ACCIDENTALITA
        Get
            Return pTipo
        End Get
        Set(ByVal value As E_ACCIDENTALITA)
            pTipo = value
        End Set
    End Property

    ''' <summary>
    ''' A new instance starts as ALLARGAMENTO_00, not NON_ASSEGNATO, with Valore 0 and Numero 1.
    ''' ValoreZ of that default type is 1.0, yet Valore stays 0 until a caller sets it.
    ''' </summary>
    Public Sub New()
        Me.pTipo = E_ACCIDENTALITA.ALLARGAMENTO_00
        Me.pValore = 0
        Me.pNumero = 1
    End Sub

    ''' <summary>
    ''' A pure lookup keyed only on the argument, with no state read. For example, ValoreZ(PIEGA_45)
    ''' returns 0.3 and ValoreZ(CURVA_90_SEG_3_Ad_2) returns 0.17.
    ''' </summary>
    Public Shared Function ValoreZ(ByVal tipo As E_ACCIDENTALITA) As Double
        Select Case tipo
            Case E_ACCIDENTALITA.PIEGA_10
                Return 0.1
            Case E_ACCIDENTALITA.PIEGA_30
                Return 0.2
            Case E_ACCIDENTALITA.PIEGA_45
                Return 0.3
            Case E_ACCIDENTALITA.PIEGA_60
                Return 0.5
            Case E_ACCIDENTALITA.PIEGA_90
                Return 1.2
            ' The 60° and 90° smooth curves return identical coefficients at each R/Dn step: 1.0,
            ' 0.4, 0.25, 0.2 and 0.2.
            Case E_ACCIDENTALITA.CURVA_60_RD_05
                Return 1.0
            Case E_ACCIDENTALITA.CURVA_60_RD_075
                Return 0.4
            Case E_ACCIDENTALITA.CURVA_60_RD_1
                Return 0.25
            Case E_ACCIDENTALITA.CURVA_60_RD_15
                Return 0.2
            Case E_ACCIDENTALITA.CURVA_60_RD_2
                Return 0.2
            Case E_ACCIDENTALITA.CURVA_90_RD_05
                Return 1.0
            Case E_ACCIDENTALITA.CURVA_90_RD_075
                Return 0.4
            Case E_ACCIDENTALITA.CURVA_90_RD_1
                Return 0.25
            Case E_ACCIDENTALITA.CURVA_90_RD_15
                Return 0.2
            Case E_ACCIDENTALITA.CURVA_90_RD_2
                Return 0.2
            Case E_ACCIDENTALITA.CURVA_90_SEG_2_Ad_1
                Return 0.4
            Case E_ACCIDENTALITA.CURVA_90_SEG_2_Ad_15
                Return 0.3
            Case E_ACCIDENTALITA.CURVA_90_SEG_2_Ad_2
                Return 0.3
            Case E_ACCIDENTALITA.CURVA_90_SEG_2_Ad_3
                Return 0.35
            Case E_ACCIDENTALITA.CURVA_90_SEG_2_Ad_5
                Return 0.4
            Case E_ACCIDENTALITA.CURVA_90_SEG_3_Ad_1
                Return 0.25
            Case E_ACCIDENTALITA.CURVA_90_SEG_3_Ad_15
                Return 0.18
            Case E_ACCIDENTALITA.CURVA_90_SEG_3_Ad_2
                Return 0.17
            Case E_ACCIDENTALITA.CURVA_90_SEG_3_Ad_3
                Return 0.19
            Case E_ACCIDENTALITA.CURVA_90_SEG_3_Ad_5
                Return 0.2
            Case E_ACCIDENTALITA.CURVA_90_SEG_4_Ad_1
                Return 0.17
            Case E_ACCIDENTALITA.CURVA_90_SEG_4_Ad_15
                Return 0.13
            Case E_ACCIDENTALITA.CURVA_90_SEG_4_Ad_2
                Return 0.12
            Case E_ACCIDENTALITA.CURVA_90_SEG_4_Ad_3
                Return 0.13
            Case E_ACCIDENTALITA.CURVA_90_SEG_4_Ad_5
                Return 0.15
            Case E_ACCIDENTALITA.INNESTO_45
                Return 0.35
            Case E_ACCIDENTALITA.INNESTO_90
                Return 1.2
            ' Enlargements and reductions at the same ratio share coefficients: 0.4 gives 0.33,
            ' 0.6 gives 0.25 and 0.8 gives 0.15.
            Case E_ACCIDENTALITA.ALLARGAMENTO_04
                Return 0.33
            Case E_ACCIDENTALITA.ALLARGAMENTO_06
                Return 0.25
            Case E_ACCIDENTALITA.ALLARGAMENTO_08
                Return 0.15
            Case E_ACCIDENTALITA.COPERTURA_HD_05
                Return 1.5
            Case E_ACCIDENTALITA.COPERTURA_HD_10
                Return 1.0
            Case E_ACCIDENTALITA.ALLARGAMENTO_00
                Return 1.0
            Case E_ACCIDENTALITA.ALLARGAMENTO_02
                Return 0.7
            ' ALLARGAMENTO_1 explicitly yields zero, the same result the Case Else branch gives.
            Case E_ACCIDENTALITA.ALLARGAMENTO_1
                Return 0.0
            Case E_ACCIDENTALITA.RIDUZIONE_04
                Return 0.33
            Case E_ACCIDENTALITA.RIDUZIONE_06
                Return 0.25
            Case E_ACCIDENTALITA.RIDUZIONE_08
                Return 0.15
            Case E_ACCIDENTALITA.TERMINALE
                Return 1.6
            Case E_ACCIDENTALITA.RAMIFICAZIONI
                Return 0.5
            Case E_ACCIDENTALITA.RESTRINGIMENTO_SVASATO_30_01
                Return 0.05
            Case E_ACCIDENTALITA.RESTRINGIMENTO_SVASATO_30_025
                Return 0.04
            Case E_ACCIDENTALITA.RESTRINGIMENTO_SVASATO_30_045
                Return 0.05
            Case E_ACCIDENTALITA.RESTRINGIMENTO_SVASATO_60_01
                Return 0.08
            Case E_ACCIDENTALITA.RESTRINGIMENTO_SVASATO_60_025
                Return 0.07
            Case E_ACCIDENTALITA.RESTRINGIMENTO_SVASATO_60_045
                Return 0.07
            Case E_ACCIDENTALITA.RESTRINGIMENTO_SVASATO_90_01
                Return 0.19
            Case E_ACCIDENTALITA.RESTRINGIMENTO_SVASATO_90_025
                Return 0.17
            Case E_ACCIDENTALITA.RESTRINGIMENTO_SVASATO_90_045
                Return 0.14
            ' Reached by NON_ASSEGNATO, UTENTE and ACCIDENTALITA_PERSONALIZZATA, the only members
            ' without a case of their own. Callers get 0.0 for these and must supply the number
            ' some other way, such as through Valore.
            Case Else
                Return 0.0
        End Select
    End Function

    ''' <summary>
    ''' All three fields are value types, so the memberwise copy shares no state with the original.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim o As Accidentalita = CType(Me.MemberwiseClone(), Accidentalita)
        Return o
    End Function

    ''' <summary>
    ''' Returning Nothing is the accepted answer for IXmlSerializable. The element layout is defined
    ''' solely by ReadXml and WriteXml.
    ''' </summary>
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Acts only when the reader already sits on a PerditaDiCarico element. Otherwise the defaults
    ''' stay and the reader does not advance. On Error Resume Next skips any failing statement, so a
    ''' missing child keeps the values assigned before it. ReadElementString consumes the children
    ''' in sequence, which means they must appear in the order Tipo, Valore, Numero.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "PerditaDiCarico" Then
            reader.ReadStartElement("PerditaDiCarico")
            ' The text is converted implicitly to the enum through its underlying number. This
            ' matches WriteXml, which writes the enum as its numeric value, for example "3" for
            ' PIEGA_45.
            Me.Tipo = reader.ReadElementString("Tipo")
            ' Val reads a leading number using a period as the decimal separator and skipping
            ' leading blanks, whatever the current culture. Str(0.25) writes " .25", and Val("
            ' .25") gives back 0.25.
            Me.Valore = Val(reader.ReadElementString("Valore"))
            Me.Numero = Val(reader.ReadElementString("Numero"))
            reader.ReadEndElement()
        End If
    End Sub
    ''' <summary>
    ''' Emits exactly the wrapper and three children that ReadXml expects, in the same order. Any
    ''' failing write is skipped rather than raised.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("PerditaDiCarico")
        ' The enum is converted implicitly to its number as text, for example "49" for INNESTO_90.
        writer.WriteElementString("Tipo", Me.Tipo)
        writer.WriteElementString("Valore", Str(Me.Valore))
        writer.WriteElementString("Numero", Str(Me.Numero))
        writer.WriteEndElement()
    End Sub

End Class
End Namespace
