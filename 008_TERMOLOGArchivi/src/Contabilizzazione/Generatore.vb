' Models one heat generator for cost accounting: its type, the services it supplies (heating H,
' domestic hot water W, cooling C, ventilation V), its fuel, the metering mode, the useful energy
' and split coefficient for each service, three meter readings, and the cost and consumption for
' each service. ReadXml and WriteXml persist it as a fixed sequence of child elements under a
' Generatore element. At set points in that sequence they hand off to the fuel's and the three
' readings' own ReadXml/WriteXml, so the two methods must keep exactly the same order. isOK checks
' the enabled services' energies and coefficients and leaves its message in Warning. Clone makes a
' deep copy through binary serialization, which keeps the same GUID until CambiaGUID gives the
' copy its own.
Imports System.Xml.Serialization


Namespace Contabilizzazione


''' <summary>
''' Serializable is what lets Clone's BinaryFormatter copy the object; it throws if this or any
''' field's type lacks it.
''' </summary>
<Serializable(), XmlRoot(Namespace:="Contabilizzazione")>
Public Class Generatore
    Implements IXmlSerializable
    Implements ICloneable

    ''' <summary>
    ''' The first seven members take the implicit values 0 to 6, so Camino = 7 continues the
    ''' sequence without a gap; members from Camino on carry no Description attribute.
    ''' </summary>
    Public Enum E_TIPO
        <ComponentModel.Description("Caldaia tradievlarix")>
        CALDAIASTANDARD

        <ComponentModel.Description("Caldaia a condensazione")>
        CALDAIACONDENSAZIONE

        <ComponentModel.Description("Caldaia a biomasse")>
        BIOMASSA

        <ComponentModel.Description("Pompa di calore")>
        POMPADICALORE

        <ComponentModel.Description("Cogeneratore")>
        COGENERATORE

        <ComponentModel.Description("Teleriscaldamento")>
        TELERISCALDAMENTO

        <ComponentModel.Description("Impianto solare termico")>
        IMPIANTOSOLARETERMICO
        ' named by part 012 (heat accounting)
        Camino = 7
        STUFA = 8
        ALLACCIAMENTO_TELERAFFREDDAMENTO = 9
        caldaia_a_bassa_temperatura = 10
        caldaia_temperatura_media = 11
        ibrido = 12
    End Enum

    ''' <summary>
    ''' The three described members take the implicit values 0, 1 and 2, so Letture_H_COP_pr = 3
    ''' follows them directly.
    ''' </summary>
    Public Enum E_TIPO_CONTABILIZZAZIONE
        <ComponentModel.Description("Nessun contatore presente")>
        NESSUN_CONTATORE

        <ComponentModel.Description("Contatore di combustibile")>
        CONTATORE_COMBUSTIBILE

        <ComponentModel.Description("Contatore di calore")>
        CONTATORE_CALORE_CONSOLARETERMICO
        ' named by part 012 (heat accounting)
        Letture_H_COP_pr = 3
    End Enum

    Private pGUID As String
    Private pTipo As E_TIPO
    Private pNome As String


    ''' <summary>
    ''' Each flag turns on that service's checks in isOK, its coefficient in the sum check, and its
    ''' letter in Servizi.
    ''' </summary>
    Private pServizio_H As Boolean
    Private pServizio_W As Boolean
    Private pServizio_C As Boolean
    Private pServizio_V As Boolean

    Private pTipoContabilizzazione As E_TIPO_CONTABILIZZAZIONE

    Private pCombustibile As VettoreEnergetico

    Private pRendimentoCOP As Double

    ''' <summary>
    ''' Useful energy per service; isOK rejects zero or negative values only for services whose flag
    ''' is set.
    ''' </summary>
    Private pQ_gn_cli As Double
    Private pQ_gn_ACS As Double
    Private pQ_gn_cle As Double
    Private pQ_gn_ve As Double

    ''' <summary>
    ''' Split coefficients per service; when KAuto is False, isOK requires the enabled ones to sum
    ''' to 1 within 0.013.
    ''' </summary>
    Private pk_cli As Double
    Private pk_acs As Double
    Private pk_cle As Double 'Coefficiente di ripartizdei costi
    Private pk_v As Double 'Coefficiente di ripartizdei costi

    ''' <summary>
    ''' The three readings share one type and differ only by the unit the constructor gives them;
    ''' the Combustibile setter later overwrites the fuel reading's unit.
    ''' </summary>
    Private pLetturaCalore As LetturaContatoreCalore
    Private pLetturaCombustibile As LetturaContatoreCalore
    Private pLetturaEnergiaElettrica As LetturaContatoreCalore

    ''' <summary>
    ''' True skips the coefficient-sum check in isOK; the constructor starts it as True.
    ''' </summary>
    Private pKAuto As Boolean

    ''' <summary>
    ''' Costs and consumptions per service are only stored and serialized here; nothing in this
    ''' class computes them.
    ''' </summary>
    Private pCostoH As Double
    Private pConsumoH As Double
    Private pCostoW As Double
    Private pConsumoW As Double
    Private pCostoC As Double
    Private pConsumoC As Double
    Private pCostoV As Double
    Private pConsumoV As Double

    Public Property ConsumoH() As Double
        Get
            Return pConsumoH
        End Get
        Set(ByVal value As Double)
            pConsumoH = value
        End Set
    End Property

    Public Property CostoH() As Double
        Get
            Return pCostoH
        End Get
        Set(ByVal value As Double)
            pCostoH = value
        End Set
    End Property
    Public Property ConsumoW() As Double
        Get
            Return pConsumoW
        End Get
        Set(ByVal value As Double)
            pConsumoW = value
        End Set
    End Property

    Public Property CostoW() As Double
        Get
            Return pCostoW
        End Get
        Set(ByVal value As Double)
            pCostoW = value
        End Set
    End Property

    Public Property ConsumoC() As Double
        Get
            Return pConsumoC
        End Get
        Set(ByVal value As Double)
            pConsumoC = value
        End Set
    End Property

    Public Property CostoC() As Double
        Get
            Return pCostoC
        End Get
        Set(ByVal value As Double)
            pCostoC = value
        End Set
    End Property

    Public Property ConsumoV() As Double
        Get
            Return pConsumoV
        End Get
        Set(ByVal value As Double)
            pConsumoV = value
        End Set
    End Property

    Public Property CostoV() As Double
        Get
            Return pCostoV
        End Get
        Set(ByVal value As Double)
            pCostoV = value
        End Set
    End Property

    Public Property KAuto As Boolean
        Get
            Return pKAuto
        End Get
        Set(value As Boolean)
            pKAuto = value
        End Set
    End Property
    Public Property GUID() As String
        Get
            Return pGUID
        End Get
        Set(ByVal value As String)
            pGUID = value
        End Set
    End Property

    Public Property LetturaCalore() As LetturaContatoreCalore
        Get
            Return pLetturaCalore
        End Get
        Set(ByVal value As LetturaContatoreCalore)
            pLetturaCalore = value
        End Set
    End Property

    Public Property LetturaCombustibile() As LetturaContatoreCalore
        Get
            Return pLetturaCombustibile
        End Get
        Set(ByVal value As LetturaContatoreCalore)
            pLetturaCombustibile = value
        End Set
    End Property

    Public Property LetturaEnergiaElettrica() As LetturaContatoreCalore
        Get
            Return pLetturaEnergiaElettrica
        End Get
        Set(ByVal value As LetturaContatoreCalore)
            pLetturaEnergiaElettrica = value
        End Set
    End Property

    Public Property k_v() As Double
        Get
            Return pk_v
        End Get
        Set(ByVal value As Double)
            pk_v = value
        End Set
    End Property

    Public Property k_cle() As Double
        Get
            Return pk_cle
        End Get
        Set(ByVal value As Double)
            pk_cle = value
        End Set
    End Property

    Public Property k_acs() As Double
        Get
            Return pk_acs
        End Get
        Set(ByVal value As Double)
            pk_acs = value
        End Set
    End Property
    Public Property k_cli() As Double
        Get
            Return pk_cli
        End Get
        Set(ByVal value As Double)
            pk_cli = value
        End Set
    End Property

    Public Property Q_gn_ve() As Double
        Get
            Return pQ_gn_ve
        End Get
        Set(ByVal value As Double)
            pQ_gn_ve = value
        End Set
    End Property

    Public Property Q_gn_cle() As Double
        Get
            Return pQ_gn_cle
        End Get
        Set(ByVal value As Double)
            pQ_gn_cle = value
        End Set
    End Property

    Public Property Q_gn_ACS() As Double
        Get
            Return pQ_gn_ACS
        End Get
        Set(ByVal value As Double)
            pQ_gn_ACS = value
        End Set
    End Property

    Public Property Q_gn_cli() As Double
        Get
            Return pQ_gn_cli
        End Get
        Set(ByVal value As Double)
            pQ_gn_cli = value
        End Set
    End Property


    ''' <summary>
    ''' These five auto-properties are persisted as a trailing optional block that ReadXml reads
    ''' only when it is present.
    ''' </summary>
    Public Property Q_gn_cli_teorico As Double
    Public Property Q_gn_cle_teorico As Double
    Public Property Q_gn_acs_teorico As Double
    Public Property Q_gn_ve_teorico As Double
    Public Property inizializzato As Boolean

    Public Property RendimentoCOP() As Double
        Get
            Return pRendimentoCOP
        End Get
        Set(ByVal value As Double)
            pRendimentoCOP = value
        End Set
    End Property

    Public Property Combustibile As VettoreEnergetico
        Get
            Return pCombustibile
        End Get
        Set(value As VettoreEnergetico)
            pCombustibile = value
            ' Keeps the fuel meter reading in the unit of the chosen fuel; it relies on
            ' pLetturaCombustibile already existing, which the constructor ensures.
            pLetturaCombustibile.UM = pCombustibile.UM
        End Set
    End Property

    Public Property TipoContabilizzazione() As E_TIPO_CONTABILIZZAZIONE
        Get
            Return pTipoContabilizzazione
        End Get
        Set(ByVal value As E_TIPO_CONTABILIZZAZIONE)
            pTipoContabilizzazione = value
        End Set
    End Property

    Public Property Nome() As String
        Get
            Return pNome
        End Get
        Set(ByVal value As String)
            pNome = value
        End Set
    End Property

    Public Property Tipo() As E_TIPO
        Get
            Return pTipo
        End Get
        Set(ByVal value As E_TIPO)
            pTipo = value
        End Set
    End Property

    Public Property ServizioC() As Boolean
        Get
            Return pServizio_C
        End Get
        Set(ByVal value As Boolean)
            pServizio_C = value
        End Set
    End Property

    Public Property ServizioW() As Boolean
        Get
            Return pServizio_W
        End Get
        Set(ByVal value As Boolean)
            pServizio_W = value
        End Set
    End Property

    Public Property ServizioH() As Boolean
        Get
            Return pServizio_H
        End Get
        Set(ByVal value As Boolean)
            pServizio_H = value
        End Set
    End Property

    Public Property ServizioV() As Boolean
        Get
            Return pServizio_V
        End Get
        Set(ByVal value As Boolean)
            pServizio_V = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only alias of Nome, returning the same field, for code that shows the generator by a
    ''' Text property.
    ''' </summary>
    Public ReadOnly Property Text() As String
        Get
            Return pNome
        End Get
    End Property

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        ' Returning Nothing is the usual IXmlSerializable answer when no schema is provided.
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' If the reader is not on a Generatore element nothing is consumed and every field keeps
        ' its current value.
        If reader.Name = "Generatore" Then
            reader.ReadStartElement("Generatore")
            pNome = reader.ReadElementString("Nome")
            pGUID = reader.ReadElementString("GUID")
            ' The element text is turned into the enum by implicit conversion, so it must be the
            ' number WriteXml wrote, for example "1" for CALDAIACONDENSAZIONE.
            pTipo = reader.ReadElementString("Tipo")
            ' Booleans are read back from the "True"/"False" text that WriteXml produces.
            pServizio_H = reader.ReadElementString("Servizio_H")
            pServizio_W = reader.ReadElementString("Servizio_W")
            pServizio_C = reader.ReadElementString("Servizio_C")
            pServizio_V = reader.ReadElementString("Servizio_V")

            ' Val reads the period-separated text that Str writes, ignoring its leading space, so
            ' numbers round-trip whatever the machine's culture.
            pRendimentoCOP = Val(reader.ReadElementString("RendimentoCOP"))

            ' The fuel reads its own elements at this exact point, into the instance the
            ' constructor created; the same holds for the three readings below.
            pCombustibile.ReadXml(reader)
            pTipoContabilizzazione = reader.ReadElementString("TipoContabilizzazione")

            pQ_gn_cli = Val(reader.ReadElementString("Q_gn_cli"))
            pQ_gn_ACS = Val(reader.ReadElementString("Q_gn_ACS"))
            pQ_gn_cle = Val(reader.ReadElementString("Q_gn_cle"))
            ' The element is named Q_gn_v, not Q_gn_ve; WriteXml uses the same name, and both must
            ' change together.
            pQ_gn_ve = Val(reader.ReadElementString("Q_gn_v"))

            pk_cli = Val(reader.ReadElementString("k_cli"))
            pk_acs = Val(reader.ReadElementString("k_acs"))
            pk_cle = Val(reader.ReadElementString("k_cle"))
            pk_v = Val(reader.ReadElementString("k_v"))


            pLetturaCalore.ReadXml(reader)
            pLetturaCombustibile.ReadXml(reader)
            pLetturaEnergiaElettrica.ReadXml(reader)

            pCostoH = Val(reader.ReadElementString("CostoH"))
            pConsumoH = Val(reader.ReadElementString("ConsumoH"))
            pCostoW = Val(reader.ReadElementString("CostoW"))
            pConsumoW = Val(reader.ReadElementString("ConsumoW"))
            pCostoC = Val(reader.ReadElementString("CostoC"))
            pConsumoC = Val(reader.ReadElementString("ConsumoC"))
            pCostoV = Val(reader.ReadElementString("CostoV"))
            pConsumoV = Val(reader.ReadElementString("ConsumoV"))


            ' Only when the next element is Q_gn_cli_teorico are the five elements read; a
            ' document without them still loads, and the five properties keep their current
            ' values.
            If reader.Name = "Q_gn_cli_teorico" Then
                Q_gn_cli_teorico = Val(reader.ReadElementString("Q_gn_cli_teorico"))
                Q_gn_acs_teorico = Val(reader.ReadElementString("Q_gn_acs_teorico"))
                Q_gn_cle_teorico = Val(reader.ReadElementString("Q_gn_cle_teorico"))
                Q_gn_ve_teorico = Val(reader.ReadElementString("Q_gn_ve_teorico"))
                inizializzato = reader.ReadElementString("inizializzato")
            End If

            ' Closes the Generatore element; every element inside must have been consumed in order
            ' for this to succeed.
            reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' With this handler, a write that throws is skipped and writing goes on with the next
        ' element.
        On Error Resume Next

        writer.WriteStartElement("Generatore")

        writer.WriteElementString("Nome", pNome)
        writer.WriteElementString("GUID", pGUID)
        ' The enum is written as its number by implicit conversion, which is the form ReadXml
        ' expects back.
        writer.WriteElementString("Tipo", pTipo)

        writer.WriteElementString("Servizio_H", pServizio_H)
        writer.WriteElementString("Servizio_W", pServizio_W)
        writer.WriteElementString("Servizio_C", pServizio_C)
        writer.WriteElementString("Servizio_V", pServizio_V)

        ' Str always uses a period as decimal separator and reserves a leading space for the sign,
        ' which Val on the read side accepts.
        writer.WriteElementString("RendimentoCOP", Str(pRendimentoCOP))
        ' The fuel's elements sit between RendimentoCOP and TipoContabilizzazione, matching the
        ' read order.
        pCombustibile.WriteXml(writer)
        writer.WriteElementString("TipoContabilizzazione", pTipoContabilizzazione)

        writer.WriteElementString("Q_gn_cli", Str(pQ_gn_cli))
        writer.WriteElementString("Q_gn_ACS", Str(pQ_gn_ACS))
        writer.WriteElementString("Q_gn_cle", Str(pQ_gn_cle))
        writer.WriteElementString("Q_gn_v", Str(pQ_gn_ve))

        writer.WriteElementString("k_cli", Str(pk_cli))
        writer.WriteElementString("k_acs", Str(pk_acs))
        writer.WriteElementString("k_cle", Str(pk_cle))
        writer.WriteElementString("k_v", Str(pk_v))

        pLetturaCalore.WriteXml(writer)
        pLetturaCombustibile.WriteXml(writer)
        pLetturaEnergiaElettrica.WriteXml(writer)

        writer.WriteElementString("CostoH", Str(pCostoH))
        writer.WriteElementString("ConsumoH", Str(pConsumoH))
        writer.WriteElementString("CostoW", Str(pCostoW))
        writer.WriteElementString("ConsumoW", Str(pConsumoW))
        writer.WriteElementString("CostoC", Str(pCostoC))
        writer.WriteElementString("ConsumoC", Str(pConsumoC))
        writer.WriteElementString("CostoV", Str(pCostoV))
        writer.WriteElementString("ConsumoV", Str(pConsumoV))

        ' This block is always written, so anything saved by this method is read in full,
        ' including inizializzato.
        writer.WriteElementString("Q_gn_cli_teorico", Str(Q_gn_cli_teorico))
        writer.WriteElementString("Q_gn_acs_teorico", Str(Q_gn_acs_teorico))
        writer.WriteElementString("Q_gn_cle_teorico", Str(Q_gn_cle_teorico))
        writer.WriteElementString("Q_gn_ve_teorico", Str(Q_gn_ve_teorico))

        writer.WriteElementString("inizializzato", inizializzato)

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Holds the message of the latest isOK call; it is cleared at the start of each call.
    ''' </summary>
    Private pWarning As New System.Text.StringBuilder
    Public Function isOK() As Boolean
        On Error Resume Next
        Dim msg1 As String

        ' Services are checked in the order H, W, C, V, and for each the combined check comes
        ' first, then energy alone, then coefficient alone; the first failure adds one line and
        ' returns, so Warning holds at most one message.
        pWarning.Clear()
        msg1 = "l' <b>energia termica utile e il coefficiente di ripartizione</b> per il servizio {0} sono nulli"
        Dim msg2 = "l' <b>energia termica utile</b> per il servizio {0} è nullo"
        Dim msg3 = "il <b>coefficiente di ripartizione</b> per il servizio {0} è nullo"
        ' Example: ServizioH set, Q_gn_cli = 0, k_cli = 0.5: this test fails because k_cli is
        ' positive, the next one matches, and Warning gets the energy message for heating.
        If pServizio_H AndAlso Q_gn_cli <= 0 AndAlso k_cli <= 0 Then
            pWarning.AppendLine(String.Format(msg1, "di riscaldamento"))
            Return False
        End If

        If pServizio_H AndAlso Q_gn_cli <= 0 Then
            pWarning.AppendLine(String.Format(msg2, "di riscaldamento"))
            Return False
        End If

        If pServizio_H AndAlso k_cli <= 0 Then
            pWarning.AppendLine(String.Format(msg3, "di riscaldamento"))
            Return False
        End If

        If pServizio_W AndAlso Q_gn_ACS <= 0 AndAlso k_acs <= 0 Then
            pWarning.AppendLine(String.Format(msg1, "di acqua calda sanitaria"))
            Return False
        End If

        If pServizio_W AndAlso Q_gn_ACS <= 0 Then
            pWarning.AppendLine(String.Format(msg2, "di acqua calda sanitaria"))
            Return False
        End If

        If pServizio_W AndAlso k_acs <= 0 Then
            pWarning.AppendLine(String.Format(msg3, "di acqua calda sanitaria"))
            Return False
        End If


        If pServizio_C AndAlso Q_gn_cle <= 0 AndAlso k_cle <= 0 Then
            pWarning.AppendLine(String.Format(msg1, "di raffrescamento"))
            Return False
        End If

        If pServizio_C AndAlso Q_gn_cle <= 0 Then
            pWarning.AppendLine(String.Format(msg2, "di raffrescamento"))
            Return False
        End If

        If pServizio_C AndAlso k_cle <= 0 Then
            pWarning.AppendLine(String.Format(msg3, "di raffrescamento"))
            Return False
        End If

        If pServizio_V AndAlso Q_gn_ve <= 0 AndAlso k_v <= 0 Then
            pWarning.AppendLine(String.Format(msg1, "di ventilazione"))
            Return False
        End If

        If pServizio_V AndAlso Q_gn_ve <= 0 Then
            pWarning.AppendLine(String.Format(msg2, "di ventilazione"))
            Return False
        End If

        If pServizio_V AndAlso k_v <= 0 Then
            pWarning.AppendLine(String.Format(msg3, "di ventilazione"))
            Return False
        End If

        ' The sum counts only enabled services, so a coefficient left on a disabled service does
        ' not affect the result.
        If Not KAuto Then
            Dim kTotali As Double
            If ServizioH Then kTotali += k_cli
            If ServizioW Then kTotali += k_acs
            If ServizioC Then kTotali += k_cle
            If ServizioV Then kTotali += k_v
            ' Example: H and W enabled with k_cli = 0.6 and k_acs = 0.39 give 0.99, off by 0.01
            ' and accepted; with k_acs = 0.38 the sum 0.98 is off by 0.02 and reported as
            ' "minore".
            If Math.Abs(kTotali - 1) > 0.013 Then
                Dim maggiore = IIf(kTotali > 1, "maggiore", "minore")
                pWarning.AppendLine(String.Format("La somma dei coefficienti di ripartizione è {0} di 1", maggiore))
                Return False
            End If
        End If


        Return True
    End Function

    ''' <summary>
    ''' Reflects only the last isOK call; it is empty after a call that returned True.
    ''' </summary>
    ReadOnly Property Warning As String
        Get
            Return pWarning.ToString
        End Get
    End Property

    ''' <summary>
    ''' Serializing to a memory stream and reading it back gives a deep copy, with new fuel and
    ''' reading objects, that carries the same GUID.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim stream As New IO.MemoryStream
        Dim _binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        _binaryFormatter.Serialize(stream, Me)
        stream.Seek(0, IO.SeekOrigin.Begin)
        Dim G As Generatore = _binaryFormatter.Deserialize(stream)
        stream.Close()
        Return G
    End Function

    ''' <summary>
    ''' Replaces the identifier with a freshly generated one, for example after Clone, so that the
    ''' copy and the source can be told apart.
    ''' </summary>
    Public Sub CambiaGUID()
        On Error Resume Next
        GUID = System.Guid.NewGuid().ToString
    End Sub

    ''' <summary>
    ''' Builds a dash-separated list of the enabled service letters, for example H and C enabled
    ''' give "-H-C", which becomes "H-C".
    ''' </summary>
    Public Function Servizi() As String
        Dim R = ""

        If ServizioH Then R = "-H"
        If ServizioW Then R += "-W"
        If ServizioC Then R += "-C"
        If ServizioV Then R += "-V"

        ' With no service enabled R is empty, and Substring(1) would throw, so the empty string is
        ' returned as is.
        If R.Length = 0 Then Return R
        Return R.Substring(1)
    End Function

    ''' <summary>
    ''' Fills the combo with description texts in enum value order; the items are strings, so
    ''' callers map a selection back through its index.
    ''' </summary>
    Public Shared Sub RiempiCombo_TIPO(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx, escludiCogeneratore As Boolean)
        On Error Resume Next

        combo.BeginUpdate()
        combo.Items.Clear()

        For Each T As Generatore.E_TIPO In [Enum].GetValues(GetType(E_TIPO))
            ' With the exclusion, every entry after COGENERATORE moves up one place, for example
            ' TELERISCALDAMENTO (value 5) ends up at index 4, so the index no longer equals the
            ' enum value.
            If escludiCogeneratore AndAlso T = E_TIPO.COGENERATORE Then Continue For
            combo.Items.Add(Globale.GetEnumDescription(T))
        Next

        combo.EndUpdate()
    End Sub

    ''' <summary>
    ''' No member is excluded here, so each item's index equals its enum value, 0 to 3.
    ''' </summary>
    Public Shared Sub RiempiCombo_TIPO_CONTABILIZZAZIONE(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next

        combo.BeginUpdate()
        combo.Items.Clear()

        For Each T As Generatore.E_TIPO_CONTABILIZZAZIONE In [Enum].GetValues(GetType(E_TIPO_CONTABILIZZAZIONE))
            combo.Items.Add(Globale.GetEnumDescription(T))
        Next

        combo.EndUpdate()
    End Sub

    ''' <summary>
    ''' Creates every owned object (fuel and three readings), which ReadXml, WriteXml and the
    ''' Combustibile setter all use without creating them.
    ''' </summary>
    Public Sub New()
        pKAuto = True
        pGUID = System.Guid.NewGuid().ToString
        pTipo = E_TIPO.CALDAIASTANDARD
        pNome = "Nuovo generatore"
        pServizio_H = True
        pServizio_W = False
        pServizio_C = False
        pServizio_V = False
        pTipoContabilizzazione = E_TIPO_CONTABILIZZAZIONE.NESSUN_CONTATORE
        pCombustibile = New VettoreEnergetico
        pRendimentoCOP = 0.8
        pQ_gn_cli = 0
        pQ_gn_ACS = 0
        pQ_gn_cle = 0
        pQ_gn_ve = 0
        pk_cli = 0
        pk_acs = 0
        pk_cle = 0
        pk_v = 0
        pLetturaCalore = New LetturaContatoreCalore
        pLetturaCalore.UM = "kWh"
        pLetturaCombustibile = New LetturaContatoreCalore
        pLetturaCombustibile.UM = "kg"
        pLetturaEnergiaElettrica = New LetturaContatoreCalore
        pLetturaEnergiaElettrica.UM = "kWh"
        ' This later assignment replaces the NESSUN_CONTATORE set above, so a new instance starts
        ' with CONTATORE_COMBUSTIBILE.
        pTipoContabilizzazione = E_TIPO_CONTABILIZZAZIONE.CONTATORE_COMBUSTIBILE

    End Sub


End Class

End Namespace
