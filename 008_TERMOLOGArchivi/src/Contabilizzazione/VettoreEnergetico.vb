' Holds one energy carrier of a heat-accounting record: its kind, name, units, lower heating
' value, unit cost, the energy and split coefficient for each of four services (heating H, hot
' water W, cooling C, ventilation V), and a heat-meter reading. The constructors fill defaults for
' each carrier kind. isOK validates the figures and leaves its reason in Warning. ReadXml and
' WriteXml persist the object as one flat XML element whose children must be read in exactly the
' order they are written. Clone copies the whole object graph through binary serialization, and
' CambiaGUID gives such a copy its own identifier.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace Contabilizzazione
    ''' <summary>
    ''' Classe che definisce il vettore energetico.
    ''' </summary>
    <Serializable()>
    Public Class VettoreEnergetico
        Implements IXmlSerializable
        Implements ICloneable
        ''' <summary>
        ''' Values run without gaps from 0 to 18, because the first thirteen are numbered implicitly
        ''' and the rest explicitly from 13. The Description text is what RiempiCombo_TIPO shows to
        ''' the user.
        ''' </summary>
        Enum E_TIPO
            <Description("Gasolio")> GASOLIO
            <Description("Olio combustibile")> OLIO
            <Description("Gas naturale")> GASNATURALE
            <Description("GPL (100% butano)")> GPL_100_BUTANO
            <Description("GPL (30% butano e 70% butano)")> GPL_30_70
            <Description("GPL (100% propano)")> GPL_100_PROPANO
            <Description("Carbone")> CARBONE
            <Description("Coke")> COKE
            <Description("Legna da ardere (20% di umidità)")> LEGNA
            <Description("Pellet (10% di umidità)")> PELLET
            <Description("Cippato (30% di umidità)")> CIPPATO
            <Description("Energia elettrica")> ENERGIAELETTRICA
            <Description("Teleriscaldamento")> TELERISCALDAMENTO
            ' named by part 012 (heat accounting)
            BIOMASSA_SOLIDA = 13
            COMBUSTIBILE_LIQUIDO = 14
            CONTATORE = 15
            GPL = 16
            GPL_LIQUIDO = 17
            GPL_SOLIDO = 18
        End Enum

        ''' <summary>
        ''' Backing store shared by Nome and Text, so both always return the same string.
        ''' </summary>
        Private pNome As String

        ''' <summary>
        ''' Each service has a consumption and a Se_ figure. WriteXml stores the Se_ values under
        ''' Costo element names, for example Se_cli as CostoH.
        ''' </summary>
        Public Property ConsumoH As Double
        Public Property Se_cli As Double
        Public Property ConsumoW As Double
        Public Property Se_acs As Double
        Public Property ConsumoC As Double
        Public Property Se_cle As Double
        Public Property ConsumoV As Double
        Public Property Se_ve As Double

        Public Property KAuto As Boolean
        ''' <summary>
        ''' Both constructors create this object, and ReadXml and WriteXml delegate to it for its
        ''' nested content.
        ''' </summary>
        Public Property LetturaContatore As LetturaContatoreCalore
        'Sostituirà tutte le variabili che seguono....
        ''' <summary>
        ''' Potere calorifico inferiore espresso
        ''' </summary>
        ''' <value>decimale in kWh</value>
        Public Property PCI As Double
        Public Property UMPCI As String

        Public Property ServizioC As Boolean
        Public Property ServizioV As Boolean
        Public Property ServizioW As Boolean
        Public Property ServizioH As Boolean

        ''' <summary>
        ''' Split coefficients per service. When KAuto is False, isOK requires the coefficients of
        ''' the enabled services to add up to 1 within 0.013.
        ''' </summary>
        Public Property k_v As Double
        Public Property k_cle As Double
        Public Property k_acs As Double
        Public Property k_cli As Double


        ''' <summary>
        ''' frazione del vettore energetico destinata alla distribuzione dell'energia termica per la ventilazione in ambienti climatizzati.
        ''' </summary>
        Public Property Qve_v As Double
        ''' <summary>
        ''' frazione del vettore energetico destinata alla distribuzione dell'energia termica per il raffrescamento degli ambienti.
        ''' </summary>
        Public Property Qve_cle As Double
        ''' <summary>
        ''' frazione del vettore energetico destinata alla produzione di acqua calda sanitaria.
        ''' </summary>
        Public Property Qve_acs As Double
        ''' <summary>
        ''' frazione del vettore energetico destinata al riscaldamento degli ambienti.
        ''' </summary>
        Public Property Qve_cli As Double

        ''' <summary>
        ''' Unit cost of the carrier. isOK rejects any value of zero or below before checking
        ''' anything else.
        ''' </summary>
        Public Property c_ve As Double

        Public Property EraRSU As Boolean
        Public Property Tipo As E_TIPO

        Public Property Nome As String
            Get
                Return pNome
            End Get
            Set(ByVal value As String)
                pNome = value
            End Set
        End Property

        Public Property UM As String
        Public Property GUID As String

        ''' <summary>
        ''' Read-only alias of Nome.
        ''' </summary>
        Public ReadOnly Property Text() As String
            Get
                Return pNome
            End Get
        End Property

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads the children positionally with ReadElementString, so their order must match
        ''' WriteXml element for element. Under On Error Resume Next a failing read or conversion is
        ''' skipped, and the affected property keeps the value it had before the call.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next

            ' If the reader is not on a VettoreEnergetico element, nothing is consumed and every
            ' property keeps its current value.
            If reader.Name = "VettoreEnergetico" Then
                reader.ReadStartElement("VettoreEnergetico")

                Nome = reader.ReadElementString("Nome")
                GUID = reader.ReadElementString("GUID")
                UM = reader.ReadElementString("UM")
                ' The text holds the enum's numeric value, as written by WriteXml, and is
                ' converted implicitly back to E_TIPO.
                Tipo = reader.ReadElementString("Tipo")

                ' Val always parses with a period as the decimal separator, whatever the current
                ' culture. This matches the Str output written by WriteXml, so " 9.45" reads back
                ' as 9.45.
                c_ve = Val(reader.ReadElementString("c_ve"))
                Qve_cli = Val(reader.ReadElementString("Qve_cli"))
                Qve_acs = Val(reader.ReadElementString("Qve_acs"))
                Qve_cle = Val(reader.ReadElementString("Qve_cle"))
                Qve_v = Val(reader.ReadElementString("Qve_v"))
                k_cli = Val(reader.ReadElementString("k_cli"))
                k_acs = Val(reader.ReadElementString("k_acs"))
                k_cle = Val(reader.ReadElementString("k_cle"))
                k_v = Val(reader.ReadElementString("k_v"))

                ' The services are stored as "True"/"False" text and converted implicitly back to
                ' Boolean.
                ServizioH = reader.ReadElementString("Servizio_H")
                ServizioW = reader.ReadElementString("Servizio_W")
                ServizioC = reader.ReadElementString("Servizio_C")
                ServizioV = reader.ReadElementString("Servizio_V")

                PCI = Val(reader.ReadElementString("PCI"))
                UMPCI = reader.ReadElementString("UMPCI")
                KAuto = reader.ReadElementString("KAuto")

                Se_cli = Val(reader.ReadElementString("CostoH")) 'uso i nomi delle proprietà non le variabili su cui fisicamente vengono caricati durante la deserializzazione
                ConsumoH = Val(reader.ReadElementString("ConsumoH"))

                Se_acs = Val(reader.ReadElementString("CostoW"))
                ConsumoW = Val(reader.ReadElementString("ConsumoW"))

                Se_cle = Val(reader.ReadElementString("CostoC"))
                ConsumoC = Val(reader.ReadElementString("ConsumoC"))

                Se_ve = Val(reader.ReadElementString("CostoV"))
                ConsumoV = Val(reader.ReadElementString("ConsumoV"))

                ' The meter reading parses its own nested content from the current reader
                ' position, before the closing tag of this element is consumed.
                LetturaContatore.ReadXml(reader)


                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("VettoreEnergetico")

            writer.WriteElementString("Nome", Nome)
            writer.WriteElementString("GUID", GUID)
            writer.WriteElementString("UM", UM)
            ' An enum converted implicitly to String yields its number, so GASNATURALE is written
            ' as "2", not as its name.
            writer.WriteElementString("Tipo", Tipo)


            ' Str formats with a period decimal separator and a leading space for non-negative
            ' numbers, for example " 0.5", which keeps files portable across locales.
            writer.WriteElementString("c_ve", Str(c_ve))
            writer.WriteElementString("Qve_cli", Str(Qve_cli))
            writer.WriteElementString("Qve_acs", Str(Qve_acs))
            writer.WriteElementString("Qve_cle", Str(Qve_cle))
            writer.WriteElementString("Qve_v", Str(Qve_v))
            writer.WriteElementString("k_cli", Str(k_cli))
            writer.WriteElementString("k_acs", Str(k_acs))
            writer.WriteElementString("k_cle", Str(k_cle))
            writer.WriteElementString("k_v", Str(k_v))

            writer.WriteElementString("Servizio_H", ServizioH)
            writer.WriteElementString("Servizio_W", ServizioW)
            writer.WriteElementString("Servizio_C", ServizioC)
            writer.WriteElementString("Servizio_V", ServizioV)

            writer.WriteElementString("PCI", Str(PCI))
            writer.WriteElementString("UMPCI", UMPCI)
            writer.WriteElementString("KAuto", KAuto)

            writer.WriteElementString("CostoH", Str(Se_cli))
            writer.WriteElementString("ConsumoH", Str(ConsumoH))

            writer.WriteElementString("CostoW", Str(Se_acs))
            writer.WriteElementString("ConsumoW", Str(ConsumoW))

            writer.WriteElementString("CostoC", Str(Se_cle))
            writer.WriteElementString("ConsumoC", Str(ConsumoC))

            writer.WriteElementString("CostoV", Str(Se_ve))
            writer.WriteElementString("ConsumoV", Str(ConsumoV))

            ' Written inside this element, just before its end tag, mirroring the read order in
            ' ReadXml.
            LetturaContatore.WriteXml(writer)
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Holds the message from the most recent isOK call and is cleared at the start of each
        ''' call.
        ''' </summary>
        Private pWarning As New System.Text.StringBuilder
        ''' <summary>
        ''' Checks the cost first, then heating, hot water, cooling and ventilation in that order,
        ''' and returns False at the first problem. Warning therefore holds a single line naming
        ''' only that problem. Services that are switched off are never checked.
        ''' </summary>
        Public Function isOK() As Boolean
            On Error Resume Next
            pWarning.Clear()
            Dim Rif1 = "l'<b>energia fornita dal vettore e il coefficiente di ripartizione</b> per il servizio {0} sono nulli"
            Dim Rif2 = "l'<b>energia fornita dal vettore</b> per il servizio {0} è nullo"
            Dim Rif3 = "il <b>coefficiente di ripartizione</b> per il servizio {0} è nullo"



            If c_ve <= 0 Then
                pWarning.AppendLine("il <b>costo unitario</b> del combustibile è nullo")
                Return False
            End If

            ' When both values are zero or below, the combined message is chosen, so the two
            ' single-value branches below only fire when exactly one value is missing.
            If ServizioH AndAlso Qve_cli <= 0 AndAlso k_cli <= 0 Then
                pWarning.AppendLine(String.Format(Rif1, "di riscaldamento"))
                Return False
            ElseIf ServizioH AndAlso Qve_cli <= 0 Then
                pWarning.AppendLine(String.Format(Rif2, "di riscaldamento"))
                Return False
            ElseIf ServizioH AndAlso k_cli <= 0 Then
                pWarning.AppendLine(String.Format(Rif3, "di riscaldamento"))
                Return False
            End If

            If ServizioW AndAlso Qve_acs <= 0 AndAlso k_acs <= 0 Then
                pWarning.AppendLine(String.Format(Rif1, "di acqua calda sanitaria"))
                Return False
            ElseIf ServizioW AndAlso Qve_acs <= 0 Then
                pWarning.AppendLine(String.Format(Rif2, "di acqua calda sanitaria"))
                Return False
            ElseIf ServizioW AndAlso k_acs <= 0 Then
                pWarning.AppendLine(String.Format(Rif3, "di acqua calda sanitaria"))
                Return False
            End If

            If ServizioC AndAlso Qve_cle <= 0 AndAlso k_cle <= 0 Then
                pWarning.AppendLine(String.Format(Rif1, "di raffrescamento"))
                Return False
            ElseIf ServizioC AndAlso Qve_cle <= 0 Then
                pWarning.AppendLine(String.Format(Rif2, "di raffrescamento"))
                Return False
            ElseIf ServizioC AndAlso k_cle <= 0 Then
                pWarning.AppendLine(String.Format(Rif3, "di raffrescamento"))
                Return False
            End If

            If ServizioV AndAlso Qve_v <= 0 AndAlso k_v <= 0 Then
                pWarning.AppendLine(String.Format(Rif1, "di ventilazione"))
                Return False
            ElseIf ServizioV AndAlso Qve_v <= 0 Then
                pWarning.AppendLine(String.Format(Rif2, "di ventilazione"))
                Return False
            ElseIf ServizioV AndAlso k_v <= 0 Then
                pWarning.AppendLine(String.Format(Rif3, "di ventilazione"))
                Return False
            End If

            'verifico che la somma dei coefficienti di ripartizione sia 1
            'da questa verifica sono esclusi i vettori con KAuto attivo
            Dim kTot As Double
            ' With KAuto set, the sum check is skipped entirely, and only the per-service
            ' positivity checks above apply.
            If Not KAuto Then
                If ServizioH Then kTot += k_cli
                If ServizioW Then kTot += k_acs
                If ServizioC Then kTot += k_cle
                If ServizioV Then kTot += k_v

                ' For example, 0.6 for heating and 0.39 for hot water give 0.99, a gap of 0.01,
                ' which passes. With 0.38 instead, the sum is 0.98 and the gap 0.02 fails.
                If Math.Abs(kTot - 1) > 0.013 Then
                    ' A sum exactly equal to 1 never reaches here. Any sum outside the tolerance
                    ' is reported as either greater or smaller than 1.
                    Dim s As String = IIf(kTot > 1, "maggiore", "minore")
                    pWarning.AppendLine(String.Format("La somma dei coefficienti di ripartizione è {0} di 1", s))
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Empty until isOK has been called, and empty again after a call that returns True.
        ''' </summary>
        ReadOnly Property Warning As String
            Get
                Return pWarning.ToString
            End Get
        End Property


        ''' <summary>
        ''' Serializing and deserializing through a memory stream yields a deep copy, including a
        ''' separate LetturaContatore. The copy keeps the same GUID, so call CambiaGUID when it must
        ''' be distinct.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim buffer As New System.IO.MemoryStream()
            Dim BinFmt As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            BinFmt.Serialize(buffer, Me)
            buffer.Seek(0, System.IO.SeekOrigin.Begin)

            ' This line succeeds only if every object reachable from this instance is marked
            ' serializable.
            Dim Copia As VettoreEnergetico = CType(BinFmt.Deserialize(buffer), VettoreEnergetico)
            buffer.Close()

            Return Copia
        End Function
        ''' <summary>
        ''' Replaces the identifier with a freshly generated GUID string.
        ''' </summary>
        Public Sub CambiaGUID()
            On Error Resume Next
            GUID = System.Guid.NewGuid.ToString
        End Sub
        ''' <summary>
        ''' Builds a text such as "-H-W" from the enabled services and drops the first dash, giving
        ''' "H-W". With no service enabled it returns an empty string.
        ''' </summary>
        Public Function Servizi() As String
            Servizi = ""
            If ServizioH Then Servizi = "-H"
            If ServizioW Then Servizi &= "-W"
            If ServizioC Then Servizi &= "-C"
            If ServizioV Then Servizi &= "-V"

            If Servizi.Length > 0 Then Servizi = Servizi.Substring(1)
        End Function
        ''' <summary>
        ''' Clears the combo and adds one description per enum value, in ascending value order.
        ''' Because the values are contiguous from 0, item index i corresponds to enum value i.
        ''' </summary>
        Public Shared Sub RiempiCombo_TIPO(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
            On Error Resume Next
            combo.BeginUpdate()
            combo.Items.Clear()
            Dim ienum As IEnumerator = System.Enum.GetValues(GetType(E_TIPO)).GetEnumerator
            While ienum.MoveNext
                Dim valore As E_TIPO = CType(ienum.Current, E_TIPO)
                combo.Items.Add(Globale.GetEnumDescription(valore))
            End While
            ' Disposes the enumerator only when it implements IDisposable.
            If TypeOf ienum Is IDisposable Then TryCast(ienum, IDisposable).Dispose()
            combo.EndUpdate()
        End Sub
        ''' <summary>
        ''' dato la UM del vettore dà qullo dell'unità di energia
        ''' </summary>
        Public Function GetUM() As String
            On Error Resume Next

            If UM.Contains("/") Then
                GetUM = UM.Substring(UM.IndexOf("/") + 1)
            Else
                GetUM = UM
            End If
        End Function

        ''' <summary>
        ''' Defaults to a natural-gas carrier with heating as its only service, and zero energies,
        ''' coefficients and cost. KAuto is set, so isOK skips the sum check but still rejects this
        ''' default because its cost is zero.
        ''' </summary>
        Public Sub New()
            KAuto = True
            GUID = System.Guid.NewGuid.ToString
            Me.Tipo = E_TIPO.GASNATURALE
            Me.Nome = "Gas"
            Me.UM = "kWh/m³"
            ' Unlike the typed constructor, which uses 9.45 for GASNATURALE, this default uses 1.
            Me.PCI = 1

            Me.Qve_cli = 0 'E_g_cli
            Me.Qve_acs = 0 'E_g_acs
            Me.Qve_cle = 0 'E_g_cle
            Me.Qve_v = 0 'E_g_v

            Me.k_cli = 0
            Me.k_acs = 0
            Me.k_cle = 0
            Me.k_v = 0

            Me.c_ve = 0

            ServizioC = False
            ServizioH = True
            ServizioV = False
            ServizioW = False

            LetturaContatore = New LetturaContatoreCalore
        End Sub

        ''' <summary>
        ''' Fills the name, UM and PCI that match the given kind, then applies the same zeroed
        ''' service defaults as the parameterless constructor.
        ''' </summary>
        Public Sub New(ByVal _tipo As E_TIPO)
            On Error Resume Next
            GUID = System.Guid.NewGuid.ToString
            KAuto = True
            Tipo = _tipo
            ' Kinds 13 to 18 match no Case, so Nome, UM and PCI are left at their type defaults.
            Select Case Tipo
                Case E_TIPO.GASOLIO
                    PCI = 11.86
                    UM = "kWh/kg"
                    ' Writing pNome directly has the same effect as setting Nome, whose setter
                    ' only stores the value.
                    pNome = "Gasolio"
                Case E_TIPO.OLIO
                    PCI = 11.47
                    Nome = "Olio combustibile"
                    UM = "kWh/kg"
                Case E_TIPO.GASNATURALE
                    PCI = 9.45
                    Nome = "Gas naturale"
                    UM = "kWh/m³"
                Case E_TIPO.GPL_100_BUTANO
                    PCI = 32.25
                    Nome = "GPL (100% butano)"
                    UM = "kWh/m³"
                Case E_TIPO.GPL_30_70
                    PCI = 26.78
                    Nome = "GPL (30% butano e 70% propano)"
                    UM = "kWh/m³"
                Case E_TIPO.GPL_100_PROPANO
                    PCI = 24.44
                    UM = "kWh/m³"
                    Nome = "GPL (100% propano)"
                Case E_TIPO.CARBONE
                    PCI = 7.67
                    Nome = "Carbone"
                    UM = "kWh/kg"
                Case E_TIPO.COKE
                    PCI = 8.2
                    Nome = "Coke"
                    UM = "kWh/kg"
                Case E_TIPO.LEGNA
                    PCI = 4
                    Nome = "Legna da ardere (20% di umidità)"
                    UM = "kWh/kg"
                Case E_TIPO.PELLET
                    PCI = 4.6
                    Nome = "Pellet (10% di umidità)"
                    UM = "kWh/kg"
                Case E_TIPO.CIPPATO
                    PCI = 3.4
                    Nome = "Cippato (30% di umidità)"
                    UM = "kWh/kg"
                Case E_TIPO.ENERGIAELETTRICA
                    PCI = 1
                    Nome = "Energia elettrica"
                    UM = "kWh"
                Case E_TIPO.TELERISCALDAMENTO
                    PCI = 1
                    Nome = "Teleriscaldamento"
                    UM = "kWh"
            End Select
            ' Energies, coefficients and cost start at zero for every kind, so isOK fails until
            ' the user enters a positive cost and values for the enabled services.
            Qve_cli = 0    'E_g_cli
            Qve_acs = 0    'E_g_acs
            Qve_cle = 0    'E_g_cle
            Qve_v = 0  'E_g_v

            k_cli = 0
            k_acs = 0
            k_cle = 0
            k_v = 0

            c_ve = 0

            ServizioC = False
            ' Heating starts as the only enabled service, so the Servizi method returns "H" for a
            ' freshly built carrier.
            ServizioH = True
            ServizioV = False
            ServizioW = False

            LetturaContatore = New LetturaContatoreCalore

        End Sub
    End Class
End Namespace
