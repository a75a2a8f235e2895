' Keeps a flat record of wizard settings (collector orientation and power choice, plant and
' battery data, building and system data, bonus and financing figures) and persists it as one
' "wizard" XML element through IXmlSerializable. WriteXml emits the child elements w1 to w74 in
' one fixed order, and ReadXml consumes them in that same order, so the two methods must change
' together. The constructor and field initializers supply the values that survive whenever an
' element is absent or fails to convert on read. Clone gives a shallow copy of the whole record.
Imports LOGICAL.AccessoDati.DBEdificio

Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Xml

Namespace Solare

    ''' <summary>
    ''' All state is public fields and auto-properties with no validation, so any value range is
    ''' left to the callers that fill the record.
    ''' </summary>
    Public Class clWizardPhv
        Implements IXmlSerializable, System.ICloneable


        Public Enum ETIPO
            NuovaCostruzione = 0
            Riqualificazione = 1
            Comunita = 2
            ' named by the solar program (028): the check of an electric load and the quick PV calculation
            ELETTRICO_VERIFICA = 3
            SOLARE_FV_RAPIDA = 4
        End Enum
        ''' <summary>
        ''' Serialized as w1 through implicit string conversion, so the underlying number (0 to 4)
        ''' is stored rather than the member name.
        ''' </summary>
        Public Tipo As ETIPO

        Public Comune As String

        Public Collettore As Integer
        Public CollettoreNonSo As Boolean
        Public Collettore_Azimut As Double
        ''' <summary>
        ''' Initializer value kept when w5 is missing or not readable.
        ''' </summary>
        Public Collettore_Inclinazione As Double = 45

        ''' <summary>
        ''' On read, an optional w8 element overrides the w6 value: True selects Falda and False
        ''' selects Potenza, so the flag and this choice stay consistent.
        ''' </summary>
        Public Enum ETIPOCALCOLOPOTENZA
            Pannelli = 0
            Potenza = 1
            Falda = 2
            ' named by the solar program (028): no choice made yet
            Nessuno = 3
        End Enum
        Public Collettore_Potenza As ETIPOCALCOLOPOTENZA
        ''' <summary>
        ''' Initializer value kept when w7 fails to read.
        ''' </summary>
        Public Collettore_Potenza_ValoreUtente As Double = 3
        Public Collettore_Potenza_NonSo As Boolean
        Public Collettore_Potenza_SuperficieFalda As Double
        Public Collettore_Numero As Integer

        Public Enum ETIPOIMPIANTO
            GridConnected = 0
            Storage = 1
            StandAlone = 2
        End Enum
        Public Tipo_Impianto As ETIPOIMPIANTO

        Public Batteria_Id As Integer
        Public Batteria_Numero As Integer
        Public Batteria_Efficienza As Double
        Public Batteria_Capacita As Double


        Public Enum ETIPOEDIFICIO
            Villetta = 0
            Condominio = 1
            Altro = 2
        End Enum
        Public Edificio_Tipo As ETIPOEDIFICIO
        Public Edificio_NumeroUnita As Integer
        Public Edificio_Attivita As Integer
        Public Edificio_ScambioTermico As Double
        Public Edificio_Isolamento As Integer
        Public Edificio_SupUtile As Double
        ' Per interventi trainanti
        Public Edificio_SupDisperdente As Double
        Public Edificio_SupCopertaPianta As Double
        Public Edificio_NonSo As Boolean

        Public Edificio_H As Boolean
        Public Edificio_C As Boolean
        Public Edificio_W As Boolean
        Public Edificio_L As Boolean
        Public Edificio_V As Boolean
        Public Edificio_T As Boolean

        Public Edificio_H_Impianto As Integer
        Public Edificio_C_Impianto As Integer
        Public Edificio_W_Impianto As Integer
        Public Edificio_L_Impianto As Integer
        Public Edificio_H_SCOP As Double
        Public Edificio_W_SCOP As Double
        Public Edificio_C_EER As Double

        Public Edificio_H2 As Boolean
        Public Edificio_C2 As Boolean
        Public Edificio_W2 As Boolean
        Public Edificio_L2 As Boolean
        Public Edificio_V2 As Boolean
        Public Edificio_T2 As Boolean
        Public Edificio_H_Impianto2 As Integer
        Public Edificio_C_Impianto2 As Integer
        Public Edificio_W_Impianto2 As Integer
        Public Edificio_L_Impianto2 As Integer
        Public Edificio_H_SCOP2 As Double
        Public Edificio_W_SCOP2 As Double
        Public Edificio_C_EER2 As Double

        Public Bonus_Importo As Double
        Public Bonus_Importo_Batterie As Double
        Public Bonus_Demolizione As Integer
        Public Bonus_Irpef As Boolean
        Public Bonus_ImpiantoInCondominioResidenziale As Boolean
        Public Bonus_InterventiTrainanti_SismaBonus As Boolean
        Public Bonus_InterventiTrainanti_SismaBonus_Costo As Double
        Public Bonus_InterventiTrainanti_EcoBonus As Boolean
        Public Bonus_InterventiTrainanti_1a As Boolean
        Public Bonus_InterventiTrainanti_1b As Boolean
        Public Bonus_InterventiTrainanti_1c As Boolean

        ''' <summary>
        ''' These initializers act as the defaults for w48 to w54, which ReadXml overwrites in
        ''' order.
        ''' </summary>
        Public Property ScontoFattura As Double = 70
        Public Property CreditoCeduto As Double = 100
        Public Property ValoreCredito As Double = 102
        Public Property Tassointeresse As Double = 0.025
        Public Property VarianzaTasso As Double
        Public Property NumeroRatePerAnno As Integer = 6
        Public Property Anni As Double = 1
        Public Property ImportoFinanziato As Double = 20

        ''' <summary>
        ''' Sets the efficiency defaults of 3.5 for the cooling and hot water values of both system
        ''' sets and for the first heating SCOP, and sets both flags to True. This matters because
        ''' ReadXml only overwrites Centralizzato and ComunitaIntera when w56 and w58 are present.
        ''' </summary>
        Public Sub New()
            Me.Vw = 0
            Me.Edificio_C_EER = 3.5
            Me.Edificio_W_SCOP = 3.5
            Me.Edificio_H_SCOP = 3.5

            Me.Edificio_W_SCOP2 = 3.5
            Me.Edificio_C_EER2 = 3.5

            Me.Centralizzato = True
            Me.ComunitaIntera = True
        End Sub

        ''' <summary>
        ''' Set by ReadXml: True only when the reader was positioned on a "wizard" element.
        ''' Otherwise it stays False and every field keeps its default.
        ''' </summary>
        Public esiste As Boolean
        ''' <summary>
        ''' No schema is supplied, which is the usual return for an IXmlSerializable implementation.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing

        End Function
        ''' <summary>
        ''' Expects the reader to sit on the "wizard" start element. Each ReadElementString call
        ''' requires the current element to carry the exact name given, so the call order here
        ''' mirrors WriteXml one to one.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' With this in effect, any statement that throws, whether a name mismatch or a failed
            ' string conversion, is skipped. That field keeps its previous value and reading
            ' continues with the next statement.
            On Error Resume Next

            Me.esiste = False
            If reader.Name = "wizard" Then
                Me.esiste = True

                ' Steps inside the wrapper so the first child w1 becomes current.
                reader.ReadStartElement("wizard")
                ' The element text converts implicitly to the enum, Integer or Boolean target.
                ' "True" and "False" come back as Booleans, and numeric text becomes the enum
                ' value.
                Me.Tipo = reader.ReadElementString("w1")

                Me.Collettore = reader.ReadElementString("w2")
                Me.CollettoreNonSo = reader.ReadElementString("w3")
                ' Val parses with "." as the decimal separator regardless of culture, matching the
                ' Str output written by WriteXml. For example, " 22.5" reads back as 22.5.
                Me.Collettore_Azimut = Val(reader.ReadElementString("w4"))
                Me.Collettore_Inclinazione = Val(reader.ReadElementString("w5"))
                Me.Collettore_Potenza = reader.ReadElementString("w6")
                Me.Collettore_Potenza_ValoreUtente = Val(reader.ReadElementString("w7"))
                ' w8 is optional and WriteXml never writes it, so this branch runs only for
                ' documents that contain it. When present, it replaces the calculation type just
                ' read from w6.
                If reader.Name = "w8" Then
                    Me.Collettore_Potenza_NonSo = reader.ReadElementString("w8")
                    If Me.Collettore_Potenza_NonSo = True Then
                        Me.Collettore_Potenza = clWizardPhv.ETIPOCALCOLOPOTENZA.Falda
                    Else
                        Me.Collettore_Potenza = clWizardPhv.ETIPOCALCOLOPOTENZA.Potenza
                    End If
                End If
                ' Read unconditionally, so it must follow w7 or the optional w8.
                Me.Collettore_Potenza_SuperficieFalda = Val(reader.ReadElementString("w9"))

                Me.Tipo_Impianto = reader.ReadElementString("w10")

                Me.Batteria_Numero = reader.ReadElementString("w11")

                ' Optional: when absent, Batteria_Efficienza keeps its current value, 0 for a new
                ' instance.
                If reader.Name = "w11a" Then
                    Me.Batteria_Efficienza = Val(reader.ReadElementString("w11a"))
                End If

                Me.Batteria_Capacita = Val(reader.ReadElementString("w12"))


                Me.Edificio_Tipo = reader.ReadElementString("w13")
                Me.Edificio_NumeroUnita = reader.ReadElementString("w14")
                Me.Edificio_Attivita = reader.ReadElementString("w15")
                Me.Edificio_ScambioTermico = Val(reader.ReadElementString("w16"))
                Me.Edificio_Isolamento = reader.ReadElementString("w17")
                Me.Edificio_SupUtile = Val(reader.ReadElementString("w18"))
                Me.Edificio_SupDisperdente = Val(reader.ReadElementString("w19"))
                Me.Edificio_SupCopertaPianta = Val(reader.ReadElementString("w20"))

                Me.Edificio_H = reader.ReadElementString("w21")
                Me.Edificio_C = reader.ReadElementString("w22")
                Me.Edificio_W = reader.ReadElementString("w23")
                Me.Edificio_L = reader.ReadElementString("w24")
                Me.Edificio_V = reader.ReadElementString("w25")
                Me.Edificio_T = reader.ReadElementString("w26")

                Me.Edificio_H_Impianto = reader.ReadElementString("w27")
                Me.Edificio_C_Impianto = reader.ReadElementString("w28")
                Me.Edificio_W_Impianto = reader.ReadElementString("w29")
                Me.Edificio_L_Impianto = reader.ReadElementString("w30")

                ' Only the first heating SCOP sits here. The cooling and hot water values of the
                ' first set come later as w42 and w43.
                Me.Edificio_H_SCOP = Val(reader.ReadElementString("w31"))


                Me.Bonus_Demolizione = reader.ReadElementString("w32")
                Me.Bonus_Irpef = reader.ReadElementString("w33")
                Me.Bonus_InterventiTrainanti_SismaBonus = reader.ReadElementString("w34")
                Me.Bonus_InterventiTrainanti_SismaBonus_Costo = Val(reader.ReadElementString("w35"))
                Me.Bonus_InterventiTrainanti_EcoBonus = reader.ReadElementString("w36")
                Me.Bonus_InterventiTrainanti_1a = reader.ReadElementString("w37")
                Me.Bonus_InterventiTrainanti_1b = reader.ReadElementString("w38")
                Me.Bonus_InterventiTrainanti_1c = reader.ReadElementString("w39")

                Me.Batteria_Id = reader.ReadElementString("w40")
                Me.Comune = reader.ReadElementString("w41")

                Me.Edificio_W_SCOP = Val(reader.ReadElementString("w42"))
                Me.Edificio_C_EER = Val(reader.ReadElementString("w43"))

                ' Val returns a Double that is converted to Integer on assignment, so " 12"
                ' becomes 12.
                Me.Collettore_Numero = Val(reader.ReadElementString("w44"))

                Me.Bonus_Importo = Val(reader.ReadElementString("w45"))
                Me.Bonus_Importo_Batterie = Val(reader.ReadElementString("w46"))
                Me.Bonus_ImpiantoInCondominioResidenziale = reader.ReadElementString("w47")

                Me.ScontoFattura = Val(reader.ReadElementString("w48"))
                Me.CreditoCeduto = Val(reader.ReadElementString("w49"))
                Me.ValoreCredito = Val(reader.ReadElementString("w50"))
                Me.Tassointeresse = Val(reader.ReadElementString("w51"))
                Me.NumeroRatePerAnno = Val(reader.ReadElementString("w52"))
                Me.Anni = Val(reader.ReadElementString("w53"))
                Me.ImportoFinanziato = Val(reader.ReadElementString("w54"))

                ' Read unconditionally, but every element after it up to w62 is checked by name
                ' first, so documents that end here still load with defaults.
                Me.Vw = Val(reader.ReadElementString("w55"))
                If reader.Name = "w56" Then
                    Me.Centralizzato = reader.ReadElementString("w56")
                End If
                If reader.Name = "w57" Then
                    Me.SupZoneComuni = Val(reader.ReadElementString("w57"))
                End If
                If reader.Name = "w58" Then
                    Me.ComunitaIntera = reader.ReadElementString("w58")
                End If

                If reader.Name = "w59" Then
                    Me.NumP = Val(reader.ReadElementString("w59"))
                End If

                If reader.Name = "w60" Then
                    Me.NumNP = Val(reader.ReadElementString("w60"))
                End If
                If reader.Name = "w61" Then
                    Me.Edificio_NonSo = reader.ReadElementString("w61")
                End If

                ' The presence of w62 alone decides whether the whole second system set, w62 to
                ' w72, is read. Inside the block, only w73 and w74 are checked.
                If reader.Name = "w62" Then
                    Me.Edificio_H2 = reader.ReadElementString("w62")
                    Me.Edificio_C2 = reader.ReadElementString("w63")
                    Me.Edificio_W2 = reader.ReadElementString("w64")
                    Me.Edificio_L2 = reader.ReadElementString("w65")
                    Me.Edificio_V2 = reader.ReadElementString("w66")
                    Me.Edificio_T2 = reader.ReadElementString("w67")
                    Me.Edificio_H_Impianto2 = reader.ReadElementString("w68")
                    Me.Edificio_C_Impianto2 = reader.ReadElementString("w69")
                    Me.Edificio_W_Impianto2 = reader.ReadElementString("w70")

                    Me.Edificio_L_Impianto2 = reader.ReadElementString("w71")

                    Me.Edificio_H_SCOP2 = Val(reader.ReadElementString("w72"))

                    If reader.Name = "w73" Then
                        Me.Edificio_W_SCOP2 = Val(reader.ReadElementString("w73"))
                    Else
                        ' Same 3.5 default as the constructor, restated here for documents that
                        ' stop at w72.
                        Me.Edificio_W_SCOP2 = 3.5
                    End If

                    If reader.Name = "w74" Then
                        Me.Edificio_C_EER2 = Val(reader.ReadElementString("w74"))
                    Else
                        Me.Edificio_C_EER2 = 3.5
                    End If

                End If

                ' Consumes the closing wizard tag so the caller's reader is positioned after this
                ' element.
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes its own "wizard" wrapper and every element except w8, in the order ReadXml
        ''' consumes them. Any new element must be appended at the same position in both methods.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            ' A failing write is skipped and the remaining elements are still written.
            On Error Resume Next


            writer.WriteStartElement("wizard")

            ' Enums, Integers and Booleans go through implicit string conversion, giving numbers
            ' or "True"/"False".
            writer.WriteElementString("w1", Me.Tipo)

            writer.WriteElementString("w2", Me.Collettore)
            writer.WriteElementString("w3", Me.CollettoreNonSo)
            ' Str always uses "." and puts a leading space before non-negative numbers. For
            ' example, Tassointeresse 0.025 is written as " .025", which Val reads back as 0.025.
            writer.WriteElementString("w4", Str(Me.Collettore_Azimut))
            writer.WriteElementString("w5", Str(Me.Collettore_Inclinazione))

            writer.WriteElementString("w6", Me.Collettore_Potenza)
            writer.WriteElementString("w7", Str(Me.Collettore_Potenza_ValoreUtente))
            ' w8 is skipped here. The calculation type is carried by w6 alone.
            writer.WriteElementString("w9", Str(Me.Collettore_Potenza_SuperficieFalda))

            writer.WriteElementString("w10", Me.Tipo_Impianto)

            writer.WriteElementString("w11", Me.Batteria_Numero)
            writer.WriteElementString("w11a", Str(Me.Batteria_Efficienza))
            writer.WriteElementString("w12", Str(Me.Batteria_Capacita))

            writer.WriteElementString("w13", Me.Edificio_Tipo)
            writer.WriteElementString("w14", Me.Edificio_NumeroUnita)
            writer.WriteElementString("w15", Me.Edificio_Attivita)
            writer.WriteElementString("w16", Str(Me.Edificio_ScambioTermico))
            writer.WriteElementString("w17", Me.Edificio_Isolamento)
            writer.WriteElementString("w18", Str(Me.Edificio_SupUtile))
            writer.WriteElementString("w19", Str(Me.Edificio_SupDisperdente))
            writer.WriteElementString("w20", Str(Me.Edificio_SupCopertaPianta))

            writer.WriteElementString("w21", Me.Edificio_H)
            writer.WriteElementString("w22", Me.Edificio_C)
            writer.WriteElementString("w23", Me.Edificio_W)
            writer.WriteElementString("w24", Me.Edificio_L)
            writer.WriteElementString("w25", Me.Edificio_V)
            writer.WriteElementString("w26", Me.Edificio_T)

            writer.WriteElementString("w27", Me.Edificio_H_Impianto)
            writer.WriteElementString("w28", Me.Edificio_C_Impianto)
            writer.WriteElementString("w29", Me.Edificio_W_Impianto)
            writer.WriteElementString("w30", Me.Edificio_L_Impianto)
            writer.WriteElementString("w31", Str(Me.Edificio_H_SCOP))

            writer.WriteElementString("w32", Me.Bonus_Demolizione)
            writer.WriteElementString("w33", Me.Bonus_Irpef)
            writer.WriteElementString("w34", Me.Bonus_InterventiTrainanti_SismaBonus)
            writer.WriteElementString("w35", Str(Me.Bonus_InterventiTrainanti_SismaBonus_Costo))
            writer.WriteElementString("w36", Me.Bonus_InterventiTrainanti_EcoBonus)
            writer.WriteElementString("w37", Me.Bonus_InterventiTrainanti_1a)
            writer.WriteElementString("w38", Me.Bonus_InterventiTrainanti_1b)
            writer.WriteElementString("w39", Me.Bonus_InterventiTrainanti_1c)

            writer.WriteElementString("w40", Me.Batteria_Id)
            writer.WriteElementString("w41", Me.Comune)

            writer.WriteElementString("w42", Str(Me.Edificio_W_SCOP))
            writer.WriteElementString("w43", Str(Me.Edificio_C_EER))

            writer.WriteElementString("w44", Str(Me.Collettore_Numero))

            writer.WriteElementString("w45", Str(Me.Bonus_Importo))
            writer.WriteElementString("w46", Str(Me.Bonus_Importo_Batterie))
            writer.WriteElementString("w47", Str(Me.Bonus_ImpiantoInCondominioResidenziale))

            writer.WriteElementString("w48", Str(Me.ScontoFattura))
            writer.WriteElementString("w49", Str(Me.CreditoCeduto))
            writer.WriteElementString("w50", Str(Me.ValoreCredito))
            writer.WriteElementString("w51", Str(Me.Tassointeresse))
            writer.WriteElementString("w52", Str(Me.NumeroRatePerAnno))
            writer.WriteElementString("w53", Str(Me.Anni))
            writer.WriteElementString("w54", Str(Me.ImportoFinanziato))


            writer.WriteElementString("w55", Str(Me.Vw))
            ' Written unconditionally, so a document produced here always satisfies the name
            ' checks for w56 to w74 on read.
            writer.WriteElementString("w56", Me.Centralizzato)
            writer.WriteElementString("w57", Str(Me.SupZoneComuni))

            writer.WriteElementString("w58", Me.ComunitaIntera)
            writer.WriteElementString("w59", Str(Me.NumP))
            writer.WriteElementString("w60", Str(Me.NumNP))
            writer.WriteElementString("w61", Me.Edificio_NonSo)

            writer.WriteElementString("w62", Me.Edificio_H2)
            writer.WriteElementString("w63", Me.Edificio_C2)
            writer.WriteElementString("w64", Me.Edificio_W2)
            writer.WriteElementString("w65", Me.Edificio_L2)
            writer.WriteElementString("w66", Me.Edificio_V2)
            writer.WriteElementString("w67", Me.Edificio_T2)
            writer.WriteElementString("w68", Me.Edificio_H_Impianto2)
            writer.WriteElementString("w69", Me.Edificio_C_Impianto2)
            writer.WriteElementString("w70", Me.Edificio_W_Impianto2)
            writer.WriteElementString("w71", Me.Edificio_L_Impianto2)
            writer.WriteElementString("w72", Str(Me.Edificio_H_SCOP2))
            writer.WriteElementString("w73", Str(Me.Edificio_W_SCOP2))
            writer.WriteElementString("w74", Str(Me.Edificio_C_EER2))

            ' Closes the wrapper opened above, so ReadEndElement on the read side finds it.
            writer.WriteEndElement()
        End Sub
        ''' <summary>
        ''' MemberwiseClone copies every field. Since all fields are value types or immutable
        ''' Strings, editing the copy leaves the original unchanged.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Clone = Me.MemberwiseClone()

        End Function


        ''' <summary>
        ''' These fields are persisted as w55 to w60. Vw is always read, while the others are read
        ''' only when their element is present.
        ''' </summary>
        Public Vw As Double
        Public Property Centralizzato As Boolean
        Public SupZoneComuni As Double
        Public ComunitaIntera As Boolean
        Public NumP As Integer
        Public NumNP As Integer
    End Class
End Namespace
