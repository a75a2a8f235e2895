' Holds the general settings of a cost-sharing setup: which services are active, three spending
' amounts, a sharing criterion per service, the Qh and k values and the involuntary-share options,
' with defaults set in the constructor. ReadXml and WriteXml move these fields to and from one XML
' element whose children follow a fixed order, so the two methods must list them in the same
' sequence. Read-only helpers turn the state into report text: active services, print type, total
' spending and calculation labels. Two shared routines fill DevComponents combo boxes with the
' Description text of the criteria enums.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports DevComponents.DotNetBar


Namespace Contabilizzazione
    ''' <summary>
    ''' Because the class implements IXmlSerializable, XmlSerializer calls ReadXml and WriteXml
    ''' instead of walking the public properties.
    ''' </summary>
    <Serializable()>
    Public Class RipartizioneSpese_DatiGenerali
        Implements IXmlSerializable
        Implements ICloneable

        ''' <summary>
        ''' Two independent flags, both True after construction.
        ''' </summary>
        Private pPrevisionale As Boolean
        Private pConsuntivo As Boolean

        ''' <summary>
        ''' Active-service flags; Servizi lists all four in H, W, C, V order, while TipoStampe looks
        ''' only at H, W and C.
        ''' </summary>
        Private pServizio_H As Boolean
        Private pServizio_W As Boolean

        Private pServizio_C As Boolean
        Private pServizio_V As Boolean

        ''' <summary>
        ''' The three spending amounts; S_tot and Spese each add all of them.
        ''' </summary>
        Private pS_cm As Double
        Private pS_cr As Double
        Private pS_altre As Double

        ''' <summary>
        ''' One sharing criterion per service, each MILLESIMI_NOTI after construction.
        ''' </summary>
        Private pCriterio_ServizioH As E_CRITERI_RIPARTIZIONE_SPESE
        Private pCriterio_ServizioW As E_CRITERI_RIPARTIZIONE_SPESE
        Private pCriterio_ServizioC As E_CRITERI_RIPARTIZIONE_SPESE
        Private pCriterio_ServizioV As E_CRITERI_RIPARTIZIONE_SPESE

        ''' <summary>
        ''' These and the k values below are stored, cloned and serialized, but no member shown here
        ''' computes with them.
        ''' </summary>
        Private pQh_cli As Double
        Private pQh_acs As Double
        Private pQh_cle As Double
        Private pQh_v As Double

        Private pk_cli As Double
        Private pk_acs As Double
        Private pk_cle As Double
        Private pk_v As Double

        ''' <summary>
        ''' Chooses which label ComeCalcoloK returns.
        ''' </summary>
        Private pKAuto As Boolean

        ''' <summary>
        ''' These three fields form the optional tail of the XML that ReadXml reads only when
        ''' present.
        ''' </summary>
        Private pRipartizioneUNI As Boolean
        Private pPrelievoVolontario As Double

        Private pRipartizioneInvolontaria As E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA


        Property KAuto As Boolean
            Get
                Return pKAuto
            End Get
            Set(value As Boolean)
                pKAuto = value
            End Set
        End Property

        Property k_v As Double
            Get
                Return pk_v
            End Get
            Set(value As Double)
                pk_v = value
            End Set
        End Property
        Property k_cle As Double
            Get
                Return pk_cle
            End Get
            Set(value As Double)
                pk_cle = value
            End Set
        End Property
        Property k_acs As Double
            Get
                Return pk_acs
            End Get
            Set(value As Double)
                pk_acs = value
            End Set
        End Property
        Property k_cli As Double
            Get
                Return pk_cli
            End Get
            Set(value As Double)
                pk_cli = value
            End Set
        End Property

        Property Qh_v As Double
            Get
                Return pQh_v
            End Get
            Set(value As Double)
                pQh_v = value
            End Set
        End Property
        Property Qh_cle As Double
            Get
                Return pQh_cle
            End Get
            Set(value As Double)
                pQh_cle = value
            End Set
        End Property
        Property Qh_acs As Double
            Get
                Return pQh_acs
            End Get
            Set(value As Double)
                pQh_acs = value
            End Set
        End Property
        Property Qh_cli As Double
            Get
                Return pQh_cli
            End Get
            Set(value As Double)
                pQh_cli = value
            End Set
        End Property

        Property Criterio_ServizioV As E_CRITERI_RIPARTIZIONE_SPESE
            Get
                Return pCriterio_ServizioV
            End Get
            Set(value As E_CRITERI_RIPARTIZIONE_SPESE)
                pCriterio_ServizioV = value
            End Set
        End Property

        Property Criterio_ServizioC As E_CRITERI_RIPARTIZIONE_SPESE
            Get
                Return pCriterio_ServizioC
            End Get
            Set(value As E_CRITERI_RIPARTIZIONE_SPESE)
                pCriterio_ServizioC = value
            End Set
        End Property

        Property Criterio_ServizioW As E_CRITERI_RIPARTIZIONE_SPESE
            Get
                Return pCriterio_ServizioW
            End Get
            Set(value As E_CRITERI_RIPARTIZIONE_SPESE)
                pCriterio_ServizioW = value
            End Set
        End Property

        Property Criterio_ServizioH As E_CRITERI_RIPARTIZIONE_SPESE
            Get
                Return pCriterio_ServizioH
            End Get
            Set(value As E_CRITERI_RIPARTIZIONE_SPESE)
                pCriterio_ServizioH = value
            End Set
        End Property

        Property S_cr As Double
            Get
                Return pS_cr
            End Get
            Set(value As Double)
                pS_cr = value
            End Set
        End Property

        Property S_Cm As Double
            Get
                Return pS_cm
            End Get
            Set(value As Double)
                pS_cm = value
            End Set
        End Property

        Property S_altre As Double
            Get
                Return pS_altre
            End Get
            Set(value As Double)
                pS_altre = value
            End Set
        End Property

        ''' <summary>
        ''' Computed on every read and never stored, so it cannot drift from its parts: S_cm 100,
        ''' S_cr 200 and S_altre 50 give 350.
        ''' </summary>
        ReadOnly Property S_tot As Double
            Get
                Return pS_altre + pS_cm + pS_cr
            End Get
        End Property

        Property ServizioC As Boolean
            Get
                Return pServizio_C
            End Get
            Set(value As Boolean)
                pServizio_C = value
            End Set
        End Property
        Property ServizioV As Boolean
            Get
                Return pServizio_V
            End Get
            Set(value As Boolean)
                pServizio_V = value
            End Set
        End Property

        Property ServizioW As Boolean
            Get
                Return pServizio_W
            End Get
            Set(value As Boolean)
                pServizio_W = value
            End Set
        End Property

        Property ServizioH As Boolean
            Get
                Return pServizio_H
            End Get
            Set(value As Boolean)
                pServizio_H = value
            End Set
        End Property

        ''' <summary>
        ''' Only four flag combinations are matched, and ServizioV plays no part: H alone gives H, H
        ''' with W gives HW, W alone gives W, and H, W and C together give HWC. Any other
        ''' combination, such as C alone, leaves the local at its default, the first member H.
        ''' </summary>
        ReadOnly Property TipoStampe As E_TIPO_STAMPE
            Get
                Dim tipeStampe As E_TIPO_STAMPE

                If ServizioH = True And ServizioW = False And ServizioC = False Then
                    tipeStampe = E_TIPO_STAMPE.H
                ElseIf ServizioH = True And ServizioW = True And ServizioC = False Then
                    tipeStampe = E_TIPO_STAMPE.HW
                ElseIf ServizioH = False And ServizioW = True And ServizioC = False Then
                    tipeStampe = E_TIPO_STAMPE.W
                ElseIf ServizioH = True And ServizioW = True And ServizioC = True Then
                    tipeStampe = E_TIPO_STAMPE.HWC
                End If
                Return tipeStampe
            End Get
        End Property

        Public Enum E_TIPO_STAMPE
            H
            HW
            HWC
            W
        End Enum

        Property Previsionale As Boolean
            Get
                Return pPrevisionale
            End Get
            Set(value As Boolean)
                pPrevisionale = value
            End Set
        End Property

        Property Consuntivo As Boolean
            Get
                Return pConsuntivo
            End Get
            Set(value As Boolean)
                pConsuntivo = value
            End Set
        End Property

        ''' <summary>
        ''' Members take the values 0 to 3 in declaration order, and each Description is the text
        ''' shown in the combo filled by RiempiCombo_CRITERI_RIPARTIZIONE_SPESE.
        ''' </summary>
        Public Enum E_CRITERI_RIPARTIZIONE_SPESE
            <Description("Millesimi noti")>
            MILLESIMI_NOTI
            <Description("Fabbisogno di energia termica")>
            MILLESIMI_FABBISOGNO
            <Description("Potenza terminali (solo per edifici privi di termoregolazione)")>
            MILLESIMI_POTENZA
            <Description("Portata")>
            MILLESIMI_PORTATA
        End Enum
        Property RipartizioneUNI10200 As Boolean
            Get
                Return pRipartizioneUNI
            End Get
            Set(value As Boolean)
                pRipartizioneUNI = value
            End Set
        End Property

        Property PrelievoVolontario As Double
            Get
                Return pPrelievoVolontario
            End Get
            Set(value As Double)
                pPrelievoVolontario = value
            End Set
        End Property

        Property RipartizioneQuotaInvolontaria As E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA
            Get
                Return pRipartizioneInvolontaria
            End Get
            Set(value As E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA)
                pRipartizioneInvolontaria = value
            End Set
        End Property

        ''' <summary>
        ''' The first six members take 0 to 5 implicitly, and the explicit 6 and 7 continue that run
        ''' without a gap, so an index into the combo filled below equals the member's value.
        ''' </summary>
        Public Enum E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA
            <Description("Millesimi")>
            MILLESIMI
            <Description("Millesimi di proprietà")>
            MILLESIMI_PROP
            <Description("Superficie")>
            SUPERFICIE
            <Description("Volume")>
            VOLUME
            <Description("Percentuale")>
            PERCENTUALE
            FORZATURA
            ' named by part 012 (heat accounting)
            Nessuna = 6
            VOLONTARIO = 7
        End Enum


        ''' <summary>
        ''' Defaults apply to new objects and to fields that ReadXml skips: heating only, automatic
        ''' k, UNI sharing and the MILLESIMI involuntary criterion.
        ''' </summary>
        Sub New()
            pKAuto = True

            pPrevisionale = True
            pConsuntivo = True
            pServizio_H = True
            pServizio_W = False
            pServizio_C = False
            pServizio_V = False

            pS_cm = 0
            pS_cr = 0
            pS_altre = 0
            pCriterio_ServizioH = E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI
            pCriterio_ServizioW = E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI
            pCriterio_ServizioC = E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI
            pCriterio_ServizioV = E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_NOTI
            pQh_cli = 0
            pQh_acs = 0
            pQh_cle = 0
            pQh_v = 0
            pk_cli = 0
            pk_acs = 0
            pk_cle = 0
            pk_v = 0

            pRipartizioneUNI = True
            pPrelievoVolontario = 70 'default
            pRipartizioneInvolontaria = E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA.MILLESIMI
        End Sub


        ''' <summary>
        ''' No schema is supplied; returning Nothing is the value IXmlSerializable expects from this
        ''' method.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' If the reader is not on this element, nothing is read, the reader is not advanced,
            ' and the fields keep their current values.
            If reader.Name = "RipartizioneSpese_DatiGenerali" Then
                reader.ReadStartElement("RipartizioneSpese_DatiGenerali")
                ' Each Boolean is read as the text "True" or "False" and converted implicitly,
                ' which matches the text WriteXml produces.
                pPrevisionale = reader.ReadElementString("Previsionale")
                pConsuntivo = reader.ReadElementString("Consuntivo")

                pServizio_H = reader.ReadElementString("Servizio_H")
                pServizio_W = reader.ReadElementString("Servizio_W")
                pServizio_C = reader.ReadElementString("Servizio_C")
                pServizio_V = reader.ReadElementString("Servizio_V")


                ' Each enum field is set by implicit conversion from the element text, the reverse
                ' of the conversion WriteXml applies.
                pCriterio_ServizioH = reader.ReadElementString("Criterio_ServizioH")
                pCriterio_ServizioW = reader.ReadElementString("Criterio_ServizioW")
                pCriterio_ServizioC = reader.ReadElementString("Criterio_ServizioC")
                pCriterio_ServizioV = reader.ReadElementString("Criterio_ServizioV")

                ' Val always reads a period as the decimal point and ignores leading spaces, so
                ' text written by Str reads back the same under any culture: " 1234.5" gives
                ' 1234.5.
                pS_cm = Val(reader.ReadElementString("S_cm"))
                pS_cr = Val(reader.ReadElementString("S_cr"))
                pS_altre = Val(reader.ReadElementString("S_altre"))


                pQh_cli = Val(reader.ReadElementString("Qh_cli"))
                pQh_acs = Val(reader.ReadElementString("Qh_acs"))
                pQh_cle = Val(reader.ReadElementString("Qh_cle"))
                pQh_v = Val(reader.ReadElementString("Qh_v"))

                pk_cli = Val(reader.ReadElementString("k_cli"))
                pk_acs = Val(reader.ReadElementString("k_acs"))
                pk_cle = Val(reader.ReadElementString("k_cle"))
                pk_v = Val(reader.ReadElementString("k_v"))

                ' Goes through the property setter, which stores the value in pKAuto just as the
                ' other lines do directly.
                KAuto = reader.ReadElementString("KAuto")
                ' Documents that end after KAuto skip this block, so these three fields keep their
                ' constructor defaults, including 70 for PrelievoVolontario.
                If reader.Name = "RipartizioneUNI" Then
                    pRipartizioneUNI = reader.ReadElementString("RipartizioneUNI")
                    pPrelievoVolontario = Val(reader.ReadElementString("PrelievoVolontario"))
                    pRipartizioneInvolontaria = reader.ReadElementString("RipartizioneInvolontaria")
                End If

                ' The closing tag must come next, so any extra or reordered child element makes
                ' this call throw.
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            ' Any failing write raises its error to the caller, so a failed save is not reported
            ' as done.
            On Error GoTo 0

            ' The children are written in exactly the order ReadXml consumes them, because
            ' ReadElementString expects each name in turn.
            writer.WriteStartElement("RipartizioneSpese_DatiGenerali")

            writer.WriteElementString("Previsionale", pPrevisionale)
            writer.WriteElementString("Consuntivo", pConsuntivo)

            writer.WriteElementString("Servizio_H", pServizio_H)
            writer.WriteElementString("Servizio_W", pServizio_W)
            writer.WriteElementString("Servizio_C", pServizio_C)
            writer.WriteElementString("Servizio_V", pServizio_V)

            ' Enums go through implicit conversion to String, and ReadXml converts that text back.
            writer.WriteElementString("Criterio_ServizioH", pCriterio_ServizioH)
            writer.WriteElementString("Criterio_ServizioW", pCriterio_ServizioW)
            writer.WriteElementString("Criterio_ServizioC", pCriterio_ServizioC)
            writer.WriteElementString("Criterio_ServizioV", pCriterio_ServizioV)

            ' Str always writes a period as the decimal point and adds a leading space for values
            ' that are not negative, so 1234.5 becomes " 1234.5", which Val in ReadXml parses
            ' back.
            writer.WriteElementString("S_cm", Str(pS_cm))
            writer.WriteElementString("S_cr", Str(pS_cr))
            writer.WriteElementString("S_altre", Str(pS_altre))

            writer.WriteElementString("Qh_cli", Str(pQh_cli))
            writer.WriteElementString("Qh_acs", Str(pQh_acs))
            writer.WriteElementString("Qh_cle", Str(pQh_cle))
            writer.WriteElementString("Qh_v", Str(pQh_v))

            writer.WriteElementString("k_cli", Str(pk_cli))
            writer.WriteElementString("k_acs", Str(pk_acs))
            writer.WriteElementString("k_cle", Str(pk_cle))
            writer.WriteElementString("k_v", Str(pk_v))

            writer.WriteElementString("KAuto", KAuto)


            ' The optional block is always written, so any document saved here holds the
            ' RipartizioneUNI element that ReadXml tests for.
            writer.WriteElementString("RipartizioneUNI", pRipartizioneUNI)
            writer.WriteElementString("PrelievoVolontario", Str(pPrelievoVolontario))
            writer.WriteElementString("RipartizioneInvolontaria", pRipartizioneInvolontaria)


            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' A report label that depends only on KAuto.
        ''' </summary>
        Function ComeCalcoloK() As String
            If KAuto = True Then Return "fX automatici" Else Return "fX assegnati"
        End Function

        ''' <summary>
        ''' Builds a label such as "H-C" from the active services, in the fixed order H, W, C, V.
        ''' </summary>
        Function Servizi() As String
            ' An error in any step is skipped and the method returns whatever text it has built so
            ' far.
            On Error Resume Next

            Dim nome As String = ""

            If pServizio_H = True Then nome = "H-"
            If pServizio_W = True Then nome = nome & "W-"
            If pServizio_C = True Then nome = nome & "C-"
            If pServizio_V = True Then nome = nome & "V-"

            ' Drops the trailing hyphen, so "H-C-" becomes "H-C"; with no service active the
            ' result is an empty string.
            If nome <> "" Then nome = nome.Substring(0, nome.Length - 1)
            Return nome
        End Function

        Public Function Ripartizione() As String
            ' A report label that depends only on RipartizioneUNI10200.
            If Me.RipartizioneUNI10200 = True Then Return "UNI 10200" Else Return "% imposta"
        End Function

        ''' <summary>
        ''' Adds the same three amounts as S_tot, then formats them with two decimals in the current
        ''' culture's number format and appends the euro sign; under an Italian culture, 1234.5
        ''' gives "1.234,50 €".
        ''' </summary>
        Public Function Spese() As String
            Dim S As Double = Me.S_altre + Me.S_cr + Me.S_Cm
            Return String.Format("{0} €", S.ToString("N2"))
        End Function

        ''' <summary>
        ''' Every field is a Boolean, Double or enum value, so the memberwise copy shares no state
        ''' with the original.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim ck As RipartizioneSpese_DatiGenerali = DirectCast(Me.MemberwiseClone(), RipartizioneSpese_DatiGenerali)

            Return ck
        End Function

        ''' <summary>
        ''' Lists criterion descriptions in ascending enum value order, leaving out
        ''' MILLESIMI_POTENZA when potenza is False and MILLESIMI_PORTATA when portata is False.
        ''' With the defaults, only the first three members appear.
        ''' </summary>
        Shared Sub RiempiCombo_CRITERI_RIPARTIZIONE_SPESE(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx, Optional ByVal potenza As Boolean = True, Optional ByVal portata As Boolean = False)
            ' An error in any step is skipped, so EndUpdate still runs after a failing step.
            On Error Resume Next

            combo.BeginUpdate()

            combo.Items.Clear()
            Dim e As IEnumerator = Nothing
            e = System.Enum.GetValues(GetType(E_CRITERI_RIPARTIZIONE_SPESE)).GetEnumerator

            While e.MoveNext
                Dim foo As E_CRITERI_RIPARTIZIONE_SPESE = e.Current
                ' Skipping a member shifts the ones after it, so item indexes need not equal enum
                ' values: with potenza False and portata True, the Portata entry sits at index 2
                ' although its value is 3.
                If potenza = False AndAlso foo = E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_POTENZA Then
                    Continue While
                End If

                If portata = False AndAlso foo = E_CRITERI_RIPARTIZIONE_SPESE.MILLESIMI_PORTATA Then
                    Continue While
                End If

                combo.Items.Add(Globale.GetEnumDescription(foo))
            End While

            ' The enumerator of an Array is not disposable, so this test normally finds nothing to
            ' dispose.
            If TypeOf e Is IDisposable Then
                TryCast(e, IDisposable).Dispose()
            End If

            combo.EndUpdate()
        End Sub

        ''' <summary>
        ''' Lists every involuntary-share criterion without filtering; since the values run without
        ''' gaps from 0 to 7, each item's index equals its enum value.
        ''' </summary>
        Shared Sub RiempiCombo_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA(ByRef combo As DevComponents.DotNetBar.Controls.ComboBoxEx)
            On Error Resume Next

            combo.BeginUpdate()

            combo.Items.Clear()
            Dim e As IEnumerator = Nothing
            e = System.Enum.GetValues(GetType(E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA)).GetEnumerator

            While e.MoveNext
                Dim foo As E_CRITERI_RIPARTIZIONE_QUOTA_INVOLONTARIA = e.Current
                combo.Items.Add(Globale.GetEnumDescription(foo))
            End While

            If TypeOf e Is IDisposable Then
                TryCast(e, IDisposable).Dispose()
            End If

            combo.EndUpdate()
        End Sub
    End Class
End Namespace
