' Declares the persisted fields of the partial Struttura class, so that each value can be written
' to XML through XmlSerializer and to binary through protobuf-net. Most properties carry a short
' XML name and a protobuf field number. The in-memory PointF values are saved through wrapper
' properties that convert to and from RensaTra.Classi.SerializablePointF. A few properties are
' kept only in memory and are never written. The read-only properties at the end derive a
' classification from Tipo, and a display label from Codice, Nome, Orientamento and Verso.
Imports System.Xml.Serialization
Imports TERMOLOG.SERVIZI13370
Imports TERMOLOG.Archivi.ArchivioElementi.ArchivioStratigrafie
Imports LOGICAL.ArchivioBase.Archivio.ArchivioElementiBase
Imports LOGICAL.Strumenti.Strumenti_File

Namespace ElementiGrafici
    Partial Public Class Struttura
        Implements ICloneable

#Region "Campi"

        ''' <summary>
        ''' Each persisted property pairs an XML name with a protobuf field number built from the
        ''' same digits: s4 goes with 4, and s11 goes with 11. Changing either one stops data
        ''' already saved in that format from loading back into this property. Protobuf numbers must
        ''' also stay unique within the class.
        ''' </summary>
        <XmlAttribute("s4")>
        <ProtoBuf.ProtoMember(4)>
        Public Property deltaHSotto As Double

        <XmlAttribute("s5")>
        <ProtoBuf.ProtoMember(5)>
        Public Property PonteSoffitto As Boolean

        <XmlAttribute("s6")>
        <ProtoBuf.ProtoMember(6)>
        Public Property GUIDSI_H As String ' ok

        <XmlAttribute("s7")>
        <ProtoBuf.ProtoMember(7)>
        Public Property GUIDSI_C As String ' ok

        <XmlAttribute("s8")>
        <ProtoBuf.ProtoMember(8)>
        Public Property GUIDSI_W As String ' ok

        <XmlAttribute("s9")>
        <ProtoBuf.ProtoMember(9)>
        Public Property Tipologia As String 'ok

        <XmlAttribute("s10")>
        <ProtoBuf.ProtoMember(10)>
        Public Property TipologiaIFC As String ' ok

        ''' <summary>
        ''' PuntoInterno, LLorda and LNetta have XmlIgnore and no ProtoMember, so neither serializer
        ''' writes them. After deserialization they hold their defaults, which are a zero point and
        ''' 0.
        ''' </summary>
        <XmlIgnore>
        Public Property PuntoInterno As PointF 'ok

        <XmlIgnore>
        Public Property LLorda As Single 'ok

        <XmlIgnore>
        Public Property LNetta As Single 'ok

        ''' <summary>
        ''' PuntoEsterno itself is ignored by XML and has no protobuf tag. Its value is stored only
        ''' through PuntoEsternoSerialize below.
        ''' </summary>
        <XmlIgnore>
        Public Property PuntoEsterno As PointF 'ok

        <XmlElement("s11")>
        <ProtoBuf.ProtoMember(11)>
        Public Property PuntoEsternoSerialize As RensaTra.Classi.SerializablePointF 'ok
            Get
                ' A new wrapper is built on every read. Editing the returned object therefore
                ' leaves PuntoEsterno unchanged; assign the property to change the point.
                Return New RensaTra.Classi.SerializablePointF(PuntoEsterno)
            End Get
            Set(value As RensaTra.Classi.SerializablePointF)
                ' Both serializers restore the point through this setter, using the conversion to
                ' PointF that SerializablePointF defines.
                PuntoEsterno = CType(value, PointF)
            End Set
        End Property

        ''' <summary>
        ''' PuntoMedio is persisted the same way as PuntoEsterno, through PuntoMedioSerialize.
        ''' </summary>
        <XmlIgnore>
        Public Property PuntoMedio As PointF 'ok

        <XmlElement("s12")>
        <ProtoBuf.ProtoMember(12)>
        Public Property PuntoMedioSerialize As RensaTra.Classi.SerializablePointF 'ok
            Get
                ' Each read returns a fresh copy, so mutating the result does not reach
                ' PuntoMedio.
                Return New RensaTra.Classi.SerializablePointF(PuntoMedio)
            End Get
            Set(value As RensaTra.Classi.SerializablePointF)
                PuntoMedio = CType(value, PointF)
            End Set
        End Property

        <XmlAttribute("s13")>
        <ProtoBuf.ProtoMember(13)>
        Public Property GammaManuale As Boolean ' ok

        <XmlAttribute("s14")>
        <ProtoBuf.ProtoMember(14)>
        Public Property AreaSoppalco As Double ' ok

        <XmlAttribute("s15")>
        <ProtoBuf.ProtoMember(15)>
        Public Property BetaManuale As Boolean ' ok

        <XmlAttribute("s16")>
        <ProtoBuf.ProtoMember(16)>
        Public Property Gamma As Double 'ok

        <XmlAttribute("s17")>
        <ProtoBuf.ProtoMember(17)>
        Public Property Beta As Double 'ok

        <XmlAttribute("s18")>
        <ProtoBuf.ProtoMember(18)>
        Public Property TipoTetto As Integer ' ok

        <XmlAttribute("s19")>
        <ProtoBuf.ProtoMember(19)>
        Public Property Finestra_Allineamento_UserInput As Single ' serve per la copertura sdoppiata

        <XmlAttribute("s20")>
        <ProtoBuf.ProtoMember(20)>
        Public Property Finestra_Allineamento As E_TIPO_ALLINEAMENTO_FINESTRA ' serve per la copertura sdoppiata

        <XmlAttribute("s21")>
        <ProtoBuf.ProtoMember(21)>
        Public Property AggettiAutomatici As Boolean ' ok

        <XmlAttribute("s22")>
        <ProtoBuf.ProtoMember(22)>
        Public Property Note As String

        ''' <summary>
        ''' Passata is kept in memory only and is reset to False whenever the object is
        ''' deserialized.
        ''' </summary>
        <XmlIgnore>
        Public Property Passata As Boolean  'ok

        <XmlAttribute("s23")>
        <ProtoBuf.ProtoMember(23)>
        Public Property ValoreManualeUtente As Single 'ok

        <XmlAttribute("s24")>
        <ProtoBuf.ProtoMember(24)>
        Public Property MisuraManuale As Boolean 'ok

        <XmlAttribute("s25")>
        <ProtoBuf.ProtoMember(25)>
        Public Property Magg_Ponte As Integer ' ok

        <XmlAttribute("s26")>
        <ProtoBuf.ProtoMember(26)>
        Public Property Amb_Conf_Pav As Integer 'ok

        <XmlAttribute("s27")>
        <ProtoBuf.ProtoMember(27)>
        Public Property MaggPercPonte As Single ' ok

        <XmlAttribute("s28")>
        <ProtoBuf.ProtoMember(28)>
        Public Property Btrg As Single ' ok

        <XmlAttribute("s29")>
        <ProtoBuf.ProtoMember(29)>
        Public Property GUIDStrutturaAssociata As String 'ok

        <XmlAttribute("s30")>
        <ProtoBuf.ProtoMember(30)>
        Public Property GUIDStrutturaAssociataFinestre As String 'ok

        <XmlAttribute("s31")>
        <ProtoBuf.ProtoMember(31)>
        Public Property NonSostituibile As Boolean

        <XmlAttribute("s32")>
        <ProtoBuf.ProtoMember(32)>
        Public Property VolumeLordo As Single 'ok

        <XmlAttribute("s33")>
        <ProtoBuf.ProtoMember(33)>
        Public Property VolumeNetto As Single 'ok

        <XmlAttribute("s34")>
        <ProtoBuf.ProtoMember(34)>
        Public Property SuperficieUtile As Single 'ok

        <XmlAttribute("s35")>
        <ProtoBuf.ProtoMember(35)>
        Public Property Rettangolare As Boolean ' ok

        <XmlAttribute("s36")>
        <ProtoBuf.ProtoMember(36)>
        Public Property Angolo As Single ' ok

        <XmlAttribute("s37")>
        <ProtoBuf.ProtoMember(37)>
        Public Property Profondita As Single ' ok

        <XmlAttribute("s38")>
        <ProtoBuf.ProtoMember(38)>
        Public Property PuntoInserimento As E_PUNTO_INSERIMENTO ' ok

        <XmlAttribute("s39")>
        <ProtoBuf.ProtoMember(39)>
        Public Property Larghezza As Single ' ok

        <XmlAttribute("s40")>
        <ProtoBuf.ProtoMember(40)>
        Public Property Altezza As Single ' ok

        <XmlAttribute("s41")>
        <ProtoBuf.ProtoMember(41)>
        Public Property SuperficieLorda As Single ' ok

        <XmlAttribute("s42")>
        <ProtoBuf.ProtoMember(42)>
        Public Property Codice As String ' ok

        <XmlAttribute("s43")>
        <ProtoBuf.ProtoMember(43)>
        Public Property CodiceDb As String ' ok

        <XmlAttribute("s44")>
        <ProtoBuf.ProtoMember(44)>
        Public Property CodiceDb_dx As Single ' ok

        <XmlAttribute("s45")>
        <ProtoBuf.ProtoMember(45)>
        Public Property CodiceDb_dy As Single ' ok

        <XmlAttribute("s46")>
        <ProtoBuf.ProtoMember(46)>
        Public Property CodiceDb_Bordo As Boolean ' ok

        <XmlAttribute("s47")>
        <ProtoBuf.ProtoMember(47)>
        Public Property CodiceDb_Allineamento As System.Drawing.ContentAlignment ' ok

        ''' <summary>
        ''' Proprietà has an XML element name but no ProtoMember. XmlSerializer writes it as element
        ''' s48, while protobuf-net skips it.
        ''' </summary>
        <XmlElement("s48")>
        Public Property Proprietà() As PropertyBAG

        <XmlAttribute("s49")>
        <ProtoBuf.ProtoMember(49)>
        Public Property idZona As Long ' ok

        <XmlAttribute("s50")>
        <ProtoBuf.ProtoMember(50)>
        Public Property idLocale As Long ' ok

        <XmlAttribute("s51")>
        <ProtoBuf.ProtoMember(51)>
        Public Property NonRiscaldata As Boolean

        <XmlAttribute("s52")>
        <ProtoBuf.ProtoMember(52)>
        Public Property GUID As String ' convertito ok

        <XmlAttribute("s53")>
        <ProtoBuf.ProtoMember(53)>
        Public Property GUIDTermoPAD As String 'ok

        <XmlAttribute("s54")>
        <ProtoBuf.ProtoMember(54)>
        Public Property Allineamento As E_TIPO_ALLINEAMENTO
        <XmlAttribute("s55")>
        <ProtoBuf.ProtoMember(55)>
        Public Property Tipo As E_TIPO_OGGETTO_DISPERSIONI
        <XmlAttribute("s56")>
        <ProtoBuf.ProtoMember(56)>
        Public Property ParametriCopertura As String

        ''' <summary>
        ''' True only for openings and panels: windows, roof windows (VELUX), doors, photovoltaic
        ''' panels and thermal panels.
        ''' </summary>
        Public ReadOnly Property isInclusa() As Boolean
            Get
                ' The Not covers the whole parenthesised chain, and OrElse is applied after it.
                ' For E_PARETE every inequality is True, so Not yields False; Tipo is not
                ' PANNELLO_TERMICO either, so the result is False. For E_PORTA one inequality is
                ' False, so the chain is False and Not yields True.
                Return Not (
                    Tipo <> E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA AndAlso
                    Tipo <> E_TIPO_OGGETTO_DISPERSIONI.E_VELUX AndAlso
                    Tipo <> E_TIPO_OGGETTO_DISPERSIONI.E_PORTA AndAlso
                    Tipo <> E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO) OrElse
                    Tipo = E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO
            End Get
        End Property

        ''' <summary>
        ''' True for the thirteen listed types and False for any other Tipo.
        ''' </summary>
        Public ReadOnly Property hasProperty As Boolean
            Get
                ' This list differs from isStruttura. It includes E_ZONANON, E_LOCALE, E_TERRAZZA
                ' and E_MANSARDA. It leaves out E_PAVIMENTOSUTERRENO, E_PARETE_VETRATA and the two
                ' E_OPACA types.
                Select Case Tipo
                    Case E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO,
                         E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO,
                         E_TIPO_OGGETTO_DISPERSIONI.E_PARETE,
                         E_TIPO_OGGETTO_DISPERSIONI.E_PORTA,
                         E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA,
                         E_TIPO_OGGETTO_DISPERSIONI.E_VELUX,
                         E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE,
                         E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE,
                         E_TIPO_OGGETTO_DISPERSIONI.E_ZONANON,
                         E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA,
                         E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE,
                         E_TIPO_OGGETTO_DISPERSIONI.E_TERRAZZA,
                         E_TIPO_OGGETTO_DISPERSIONI.E_MANSARDA
                        Return True

                End Select

                ' Reached for every Tipo not listed above.
                Return False
            End Get
        End Property

        <XmlAttribute("s57")>
        <ProtoBuf.ProtoMember(57)>
        Public Property RAI As Double
        <XmlAttribute("s58")>
        <ProtoBuf.ProtoMember(58)>
        Public Property Rm As Double
        <XmlAttribute("s59")>
        <ProtoBuf.ProtoMember(59)>
        Public Property Rivestimento_T As Double
        <XmlAttribute("s60")>
        <ProtoBuf.ProtoMember(60)>
        Public Property Rivestimento_Avetro As Double
        <XmlAttribute("s61")>
        <ProtoBuf.ProtoMember(61)>
        Public Property Rivestimento_epsilon As Double
        <XmlAttribute("s62")>
        <ProtoBuf.ProtoMember(62)>
        Public Property Rivestimento_psi As Double
        <XmlAttribute("s63")>
        <ProtoBuf.ProtoMember(63)>
        Public Property FLDm As Double

        <XmlAttribute("s64")>
        <ProtoBuf.ProtoMember(64)>
        Public Property Rivestimento_Superficie As Double ' ok

        <XmlAttribute("s65")>
        <ProtoBuf.ProtoMember(65)>
        Public Property Rivestimento_Colore As E_COLORE_INTERNO ' ok
        <XmlAttribute("s66")>
        <ProtoBuf.ProtoMember(66)>
        Public Property Rivestimento_Riflettanza As Double ' ok
        <XmlAttribute("s67")>
        <ProtoBuf.ProtoMember(67)>
        Public Property Rivestimento_Rugosita As Double ' ok
        <XmlAttribute("s68")>
        <ProtoBuf.ProtoMember(68)>
        Public Property Rivestimento_Specularita As Double ' ok

        <XmlAttribute("s69")>
        <ProtoBuf.ProtoMember(69)>
        Public Property LocaleOccupatoRegolarmente As Boolean ' ok

        ''' <summary>
        ''' Builds the label from Codice, Nome, Orientamento and Verso, and drops the orientation
        ''' part when Orientamento is "-".
        ''' </summary>
        Public ReadOnly Property nomeComposto As String
            Get
                ' In Visual Basic, comparing a string with "" using = is also True for Nothing, so
                ' a missing Nome returns just Codice.
                If Nome = "" Then
                    Return Codice
                Else
                    If Orientamento <> "-" Then
                        ' For example, Codice "P1", Nome "Muro", Orientamento "N" and Verso "E"
                        ' give "P1 - Muro - [N] - [E]".
                        Return String.Format("{0} - {1} - [{2}] - [{3}]", Codice, Nome, Orientamento, Verso)
                    Else
                        ' With the same values but Orientamento "-", the result is "P1 - Muro -
                        ' [E]".
                        Return String.Format("{0} - {1} - [{2}]", Codice, Nome, Verso)

                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' True for the thirteen listed types, which include E_PAVIMENTOSUTERRENO, E_PARETE_VETRATA
        ''' and the two E_OPACA types. Every other Tipo returns False.
        ''' </summary>
        Public ReadOnly Property isStruttura As Boolean
            Get
                Select Case Tipo
                    Case E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA, E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA, E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE, E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE, E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO, E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO, E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO, E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_LINEARE_APERTURA_NON_USATA, E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_SUPERFICIALE_COPERTURA_VETRATA, E_TIPO_OGGETTO_DISPERSIONI.E_PARETE, E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA, E_TIPO_OGGETTO_DISPERSIONI.E_PORTA, E_TIPO_OGGETTO_DISPERSIONI.E_VELUX
                        Return True

                End Select

                Return False
            End Get
        End Property

#End Region

#Region "Codice per 13370"
        ''' <summary>
        ''' idDb, idDb13370 and nome13370 follow the same pairing of XML names and protobuf numbers,
        ''' from s70 with 70 through s72 with 72.
        ''' </summary>
        <XmlAttribute("s70")>
        <ProtoBuf.ProtoMember(70)>
        Public Property idDb As Long

        <XmlAttribute("s71")>
        <ProtoBuf.ProtoMember(71)>
        Public Property idDb13370 As Integer

        <XmlAttribute("s72")>
        <ProtoBuf.ProtoMember(72)>
        Public Property nome13370 As String 'Campo per associazione automatica codice Termolog a codice Terno.


#End Region

    End Class

End Namespace
