Imports System
Imports System.Windows.Forms
Imports RensaTra.Serializzatore
Imports System.Xml
Imports System.Xml.Serialization

<Serializable(), XmlRoot("DisWSI")> _
Public Class cl_Distribuzione_SI_W
    Inherits cl_Distribuzione_SI
    Implements ICloneable

    ''' <summary>
    ''' 0.893 is what CalcolaEtaDACS_2013 returns for system type 0, which is the default set just
    ''' above.
    ''' </summary>
    Sub New()
        Me.cmbTipologiaSistema = 0
        Me.EtaW_d = 0.893
        Me.Tubazioni = New clCollezioneTubazioni()
    End Sub

#Region "Proprietà"

    ''' <summary>
    ''' Proprietà che mi serve per gestire il tipo della curva limite ACS. Questo perchè a 
    ''' seconda della tipologia di sistema ACS cambia l'equazione della curva limite da utilizzare.
    ''' </summary>
    ''' <value>Intero. 0=sistema a circolazione forzata, 1=sistema ad accumulo, 2=sistema con autoclave.</value>
    ''' <returns>Intero. 0=sistema a circolazione forzata, 1=sistema ad accumulo, 2=sistema con autoclave.</returns>
    ''' <remarks></remarks>
    <XmlAttribute("x100")> _
    Public Property cmbTipologiaSistema As Integer

    <XmlAttribute("x101")> _
    Public Property EtaW_d As Double

    <XmlArray("x102")> _
    <XmlArrayItem("x")> _
    Public Property Tubazioni As clCollezioneTubazioni

    <XmlAttribute("x107")> _
    Public Property Autoclave As Boolean

    <XmlAttribute("x108")> _
    Public Property Autoclave_WW_a_punto As Double

    <XmlAttribute("x109")> _
    Public Property Autoclave_vW_pa_punto As Double

#End Region

    ''' <summary>
    ''' Mi ripristina il rendimento di distribuzione ACS così come definito nel 2013.
    ''' </summary>
    ''' <param name="cmbTipologiaSistemaACS"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CalcolaEtaDACS_2013(ByVal cmbTipologiaSistemaACS As Integer) As Double

        ' On Error Resume Next

        Select Case cmbTipologiaSistemaACS

            ' Types 1 and 2 share 0.926. Any other value falls out of the Select without a Return,
            ' so the function returns 0; for example, CalcolaEtaDACS_2013(3) = 0.
            Case 0 : Return 0.893
            Case 1 : Return 0.926
            Case 2 : Return 0.926

        End Select

    End Function

    Sub ReadXml(reader As XmlReader)

        ' On Error Resume Next

        If reader.Name = "Distribuzione_SI_W" Then

            reader.ReadStartElement("Distribuzione_SI_W")

            Call MyBase.ReadXml(reader)

            If reader.Name = "cmbTipologiaSistema" Then Me.cmbTipologiaSistema = reader.ReadElementString("cmbTipologiaSistema")
            If reader.Name = "EtaW_d" Then Me.EtaW_d = Val(reader.ReadElementString("EtaW_d"))

            ' These elements are read and thrown away only so the reader can move past them when
            ' they are present. WriteXml never writes them.
            If reader.Name = "PortataAcqua" Then reader.ReadElementString("PortataAcqua")
            If reader.Name = "Prevalenza" Then reader.ReadElementString("Prevalenza")
            If reader.Name = "cmbTipoVelocita" Then reader.ReadElementString("cmbTipoVelocita")
            If reader.Name = "PA_SistemaDistribuzione" Then reader.ReadElementString("PA_SistemaDistribuzione")
            If reader.Name = "Teta_W_avg_W" Then reader.ReadElementString("Teta_W_avg_W")

            ' The Boolean is read back from the "True" or "False" text that WriteXml produces by
            ' implicit conversion.
            If reader.Name = "Autoclave" Then Me.Autoclave = reader.ReadElementString("Autoclave")
            If reader.Name = "Autoclave_vW_pa_punto" Then Me.Autoclave_vW_pa_punto = Val(reader.ReadElementString("Autoclave_vW_pa_punto"))
            If reader.Name = "Autoclave_WW_a_punto" Then Me.Autoclave_WW_a_punto = Val(reader.ReadElementString("Autoclave_WW_a_punto"))

            ' Here the ducts come after the scalar elements, unlike in the air subsystem, and this
            ' matches WriteXml. Moving them on only one side breaks reading.
            Tubazioni = New clCollezioneTubazioni
            Tubazioni.ReadXml(reader)

            reader.ReadEndElement()

        End If

    End Sub

    ''' <summary>
    ''' The element order must match ReadXml, which reads each optional element only when it is next
    ''' in the stream.
    ''' </summary>
    Sub WriteXml(writer As XmlWriter)

        ' On Error Resume Next

        writer.WriteStartElement("Distribuzione_SI_W")

        MyBase.WriteXml(writer)

        writer.WriteElementString("cmbTipologiaSistema", Me.cmbTipologiaSistema)
        writer.WriteElementString("EtaW_d", Str(Me.EtaW_d))

        writer.WriteElementString("Autoclave", Me.Autoclave)
        writer.WriteElementString("Autoclave_vW_pa_punto", Str(Me.Autoclave_vW_pa_punto))
        writer.WriteElementString("Autoclave_WW_a_punto", Str(Me.Autoclave_WW_a_punto))

        Tubazioni.WriteXml(writer)

        writer.WriteEndElement()

    End Sub

#Region "ICloneable"

    ''' <summary>
    ''' Mi ritorna una copia di questa istanza.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As Object Implements ICloneable.Clone

        ' On Error Resume Next

        Return Serializzatore.Clone(Me, GetType(cl_Distribuzione_SI_W))

    End Function

#End Region

End Class
