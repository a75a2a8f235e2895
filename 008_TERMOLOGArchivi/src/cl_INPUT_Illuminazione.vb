' Stores the lighting inputs of one calculation case and provides the shared lookup tables and
' formulas that turn such inputs into coefficients. Instance state is a set of public properties
' plus a per-month hour array. It is written to XML under the short names x1 to x16, and Clone
' copies it by a round trip through the same serializer. The shared functions keep no state: each
' takes enums, a classification, a month index 0 to 11 or a surface and returns a table value, and
' a missing case yields the return type's default. Paired converters map each enum to display text
' and back; function_Fo alone also reads a project and an output object.
Imports RensaTra
''' <summary>
''' Serializable marks the type for runtime serializers. The XmlRoot name INPUT_ILL is the element
''' name that stored XML uses, and XmlSerializer rejects a document whose root element does not
''' match it.
''' </summary>
<Serializable()>
<Xml.Serialization.XmlRootAttribute(ElementName:="INPUT_ILL")>
Public Class cl_INPUT_Illuminazione

    Implements System.ICloneable

    ''' <summary>
    ''' Sets the defaults a new input starts with. XmlSerializer also runs this parameterless
    ''' constructor before applying stored attributes, so any attribute absent from an XML document
    ''' keeps the value set here. Properties not assigned here start at their type default: 0, False
    ''' or the enum member with value 0.
    ''' </summary>
    Sub New()
        Me.PotenzaTotaleIlluminazioneArtificiale = 0
        Me.TipoIlluminamentoAmbiente = E_ILLUMINAMENTO_AMBIENTE.INFERIORE_300_LUX
        Me.TipoSistemaControlloLuceArtificiale = E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE.MANUALE
        Me.TipoSistemaControlloPresenza = E_TIPO_SISTEMA_CONTROLLO_PRESENZA.SENZA_SENSORE_MANUALE_ON_OFF
        Me.boolAccensioneContemporaneaApparecchi = False
        Me.TipoVetroSerramenti = E_TIPO_VETRO_SERRAMENTI.SINGOLO_CON_TRATTAMENTO_BASSO_EMISSIVO
        Me.TipoLampada = E_TIPO_LAMPADA.LAMPADE_AD_INCANDESCENZA
        ' Allocates 24 zero entries (upper bound 23). Diagnosi_OreILL_ToString and the monthly
        ' property read only indices 0 to 11, and Diagnosi_OreILL_FromString replaces the array
        ' with one of 12 entries.
        Me.Diagnosi_OreILL = New Double(23) {}
        ' WpPersonale starts at 6, the same value Wp returns when impostaWpPersonale is False, so
        ' turning the flag on without editing the value leaves Wp unchanged.
        Me.WpPersonale = 6
        Me.impostaWpPersonale = False
        TipoLampada = E_TIPO_LAMPADA.LAMPADE_AD_INCANDESCENZA
    End Sub
    ''' <summary>
    ''' Return type of CodificaRegioneGeografica. function_CD_s picks its monthly table by this
    ''' value and returns 0 for NESSUNA.
    ''' </summary>
    Enum E_REGIONE_GEOGRAFICA
        NORD
        CENTRO
        SUD
        NESSUNA
    End Enum
    ''' <summary>
    ''' Selects the factor returned by function_Fc and the text used by the two
    ''' FATTORE_ILLUMINAMENTO_COSTANTE converters.
    ''' </summary>
    Public Enum E_FATTORE_ILLUMINAMENTO_COSTANTE
        SENZA_CONTROLLO
        CON_CONTROLLO
    End Enum
    ''' <summary>
    ''' Column selector shared by function_a, function_b, function_FD_c and function_CD_s. In every
    ''' one of those tables the _1 member returns 0, whatever the other arguments are.
    ''' </summary>
    Enum E_D
        _1
        _2
        _3
        _4
    End Enum
    ''' <summary>
    ''' Row selector for function_a and function_b. INFERIORE_300_LUX has value 0, so it is both the
    ''' constructor default and what the text converter returns for unrecognised text.
    ''' </summary>
    Public Enum E_ILLUMINAMENTO_AMBIENTE
        INFERIORE_300_LUX
        DA_300_A_500_LUX
        SUPERIORE_500_LUX
    End Enum
    ''' <summary>
    ''' MANUALE has value 0, so unrecognised text passed to the string-to-enum converter reads back
    ''' as MANUALE. function_FD_c picks its row by this value.
    ''' </summary>
    Public Enum E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE
        MANUALE
        AUTOMATICO
    End Enum
    ''' <summary>
    ''' Each member maps to one factor in function_Foc and one display string in each of the two
    ''' converters below. A member added without a case in all three gets 0 from function_Foc,
    ''' Nothing as text, and never comes back from text.
    ''' </summary>
    Public Enum E_TIPO_SISTEMA_CONTROLLO_PRESENZA
        SENZA_SENSORE_MANUALE_ON_OFF
        SENZA_SENSORE_MANUALE_ON_OFF_piu_SISTEMA_AUTOMATICO
        CON_SENSORE_AUTO_ON_VARIATORE_LUCE
        CON_SENSORE_AUTO_ON_AUTO_OFF
        CON_SENSORE_MANUALE_ON_VARIATORE_LUCE
        CON_SENSORE_MANUALE_ON_AUTO_OFF
    End Enum
    ''' <summary>
    ''' Glass options used by function_TauD65, by BassoEmissivo and by the two text converters.
    ''' BassoEmissivo treats the three CON_TRATTAMENTO members as low-emissive without looking at
    ''' faPersonale.
    ''' </summary>
    Public Enum E_TIPO_VETRO_SERRAMENTI
        SINGOLO_CON_TRATTAMENTO_BASSO_EMISSIVO
        SINGOLO_SENZA_TRATTAMENTO_BASSO_EMISSIVO
        DOPPIO_CON_TRATTAMENTO_BASSO_EMISSIVO
        DOPPIO_SENZA_TRATTAMENTO_BASSO_EMISSIVO
        TRIPLO_CON_TRATTAMENTO_BASSO_EMISSIVO
        TRIPLO_SENZA_TRATTAMENTO_BASSO_EMISSIVO
    End Enum
    ''' <summary>
    ''' NC keeps value 0, which is the default of an unset value and the result of
    ''' TIPO_LAMPADA_Da_RELAMPING when no case matches. TIPO_LAMPADA_Fattore returns 0 for it, and
    ''' the text converter returns an empty string.
    ''' </summary>
    Public Enum E_TIPO_LAMPADA
        NC
        ''' <summary>
        ''' Numbering jumps to 22 here, so the following members are 23, 24 and 25. XmlSerializer
        ''' writes enum member names rather than these numbers, so stored files depend on the names.
        ''' </summary>
        LAMPADE_AD_INCANDESCENZA = 22
        LAMPADE_FLUORESCENTI
        LAMPADE_A_LED
        LAMPADE_A_SCARICA
    End Enum
    ''' <summary>
    ''' Enum-to-text for the illuminance band. The strings must match those in
    ''' ILLUMINAMENTO_AMBIENTE_Da_String_a_Enum character for character for a value to survive a
    ''' round trip. A value outside the three cases reaches End Function and returns Nothing.
    ''' </summary>
    Public Shared Function ILLUMINAMENTO_AMBIENTE_Da_Enum_a_String(ByVal E As E_ILLUMINAMENTO_AMBIENTE) As String
        ' On Error Resume Next, repeated in most shared functions below, keeps a runtime error
        ' from propagating to the caller. A function that ends without executing a Return gives
        ' the default value of its return type.
        On Error Resume Next
        Select Case E
            Case E_ILLUMINAMENTO_AMBIENTE.INFERIORE_300_LUX : Return "Inferiore a 300 Lux"
            Case E_ILLUMINAMENTO_AMBIENTE.DA_300_A_500_LUX : Return "Da 300 a 500 Lux"
            Case E_ILLUMINAMENTO_AMBIENTE.SUPERIORE_500_LUX : Return "Superiore a 500 Lux"
        End Select
    End Function
    ''' <summary>
    ''' Inverse of the function above. Text outside the three literals, including Nothing or an
    ''' empty string, reaches End Function and yields INFERIORE_300_LUX, the value-0 member.
    ''' </summary>
    Public Shared Function ILLUMINAMENTO_AMBIENTE_Da_String_a_Enum(ByVal E As String) As E_ILLUMINAMENTO_AMBIENTE
        On Error Resume Next
        Select Case E
            Case "Inferiore a 300 Lux" : Return E_ILLUMINAMENTO_AMBIENTE.INFERIORE_300_LUX
            Case "Da 300 a 500 Lux" : Return E_ILLUMINAMENTO_AMBIENTE.DA_300_A_500_LUX
            Case "Superiore a 500 Lux" : Return E_ILLUMINAMENTO_AMBIENTE.SUPERIORE_500_LUX
        End Select
    End Function
    ''' <summary>
    ''' Maps the project's ZonaGeografica text to a region by exact match. CISPADANA and SARDEGNA
    ''' both go to CENTRO, and SICILIA joins CENTRALE E MERIDIONALE under SUD. Only the text "-"
    ''' yields NESSUNA; any other unmatched text returns the value-0 member, NORD.
    ''' </summary>
    Public Shared Function CodificaRegioneGeografica(ByVal progettoCorrente As clProgetto) As E_REGIONE_GEOGRAFICA
        On Error Resume Next
        Select Case progettoCorrente.istanzaComune.ZonaGeografica
            Case "ITALIA SETTENTRIONALE TRANSPADANA" : Return E_REGIONE_GEOGRAFICA.NORD
            Case "ITALIA SETTENTRIONALE CISPADANA" : Return E_REGIONE_GEOGRAFICA.CENTRO
            Case "ITALIA CENTRALE E MERIDIONALE" : Return E_REGIONE_GEOGRAFICA.SUD
            Case "SICILIA" : Return E_REGIONE_GEOGRAFICA.SUD
            Case "SARDEGNA" : Return E_REGIONE_GEOGRAFICA.CENTRO
            Case "-" : Return E_REGIONE_GEOGRAFICA.NESSUNA
        End Select
    End Function
    ''' <summary>
    ''' Enum-to-text for the lighting control system, paired with the next function through the
    ''' literals Manuale and Automatico.
    ''' </summary>
    Public Shared Function SISTEMA_CONTROLLO_LUCE_ARTIFICIALE_Da_Enum_a_String(ByVal E As E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE) As String
        On Error Resume Next
        Select Case E
            Case E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE.MANUALE : Return "Manuale"
            Case E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE.AUTOMATICO : Return "Automatico"

        End Select
    End Function
    ''' <summary>
    ''' Text other than the two literals returns MANUALE, the value-0 member.
    ''' </summary>
    Public Shared Function SISTEMA_CONTROLLO_LUCE_ARTIFICIALE_Da_String_a_Enum(ByVal E As String) As E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE
        On Error Resume Next
        Select Case E
            Case "Manuale" : Return E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE.MANUALE
            Case "Automatico" : Return E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE.AUTOMATICO
        End Select
    End Function
    ''' <summary>
    ''' Display text for each presence-control option. The six literals must stay identical to those
    ''' in TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_String_a_Enum, because a mismatched saved text reads
    ''' back as SENZA_SENSORE_MANUALE_ON_OFF.
    ''' </summary>
    Public Shared Function TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(ByVal E As E_TIPO_SISTEMA_CONTROLLO_PRESENZA) As String
        On Error Resume Next
        Select Case E
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.SENZA_SENSORE_MANUALE_ON_OFF
                Return "Senza sensore di presenza, manuale ON/OFF"
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.SENZA_SENSORE_MANUALE_ON_OFF_piu_SISTEMA_AUTOMATICO
                Return "Senza sensore di presenza, manuale ON/OFF + sistema automatico spegnimento notturno"
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_AUTO_ON_VARIATORE_LUCE
                Return "Con sensore di presenza, auto ON/variatore di luce"
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_AUTO_ON_AUTO_OFF
                Return "Con sensore di presenza, auto ON/auto OFF"
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_MANUALE_ON_VARIATORE_LUCE
                Return "Con sensore di presenza, manuale ON/variatore di luce"
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_MANUALE_ON_AUTO_OFF
                Return "Con sensore di presenza, manuale ON/auto OFF"

        End Select
    End Function
    ''' <summary>
    ''' Text matching none of the six literals returns SENZA_SENSORE_MANUALE_ON_OFF, the value-0
    ''' member, which function_Foc maps to 1.
    ''' </summary>
    Public Shared Function TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_String_a_Enum(ByVal E As String) As E_TIPO_SISTEMA_CONTROLLO_PRESENZA
        On Error Resume Next
        Select Case E
            Case "Senza sensore di presenza, manuale ON/OFF"
                Return E_TIPO_SISTEMA_CONTROLLO_PRESENZA.SENZA_SENSORE_MANUALE_ON_OFF
            Case "Senza sensore di presenza, manuale ON/OFF + sistema automatico spegnimento notturno"
                Return E_TIPO_SISTEMA_CONTROLLO_PRESENZA.SENZA_SENSORE_MANUALE_ON_OFF_piu_SISTEMA_AUTOMATICO
            Case "Con sensore di presenza, auto ON/variatore di luce"
                Return E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_AUTO_ON_VARIATORE_LUCE
            Case "Con sensore di presenza, auto ON/auto OFF"
                Return E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_AUTO_ON_AUTO_OFF
            Case "Con sensore di presenza, manuale ON/variatore di luce"
                Return E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_MANUALE_ON_VARIATORE_LUCE
            Case "Con sensore di presenza, manuale ON/auto OFF"
                Return E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_MANUALE_ON_AUTO_OFF
        End Select
    End Function
    ''' <summary>
    ''' Text-to-enum for the glass type. Unrecognised text gives
    ''' SINGOLO_CON_TRATTAMENTO_BASSO_EMISSIVO, the value-0 member, which BassoEmissivo counts as
    ''' low-emissive and function_TauD65 maps to 0.85.
    ''' </summary>
    Public Shared Function TIPO_VETRO_SERRAMENTI_Da_String_a_Enum(ByVal E As String) As E_TIPO_VETRO_SERRAMENTI
        On Error Resume Next
        Select Case E
            Case "Singolo con trattamento basso emissivo" : Return E_TIPO_VETRO_SERRAMENTI.SINGOLO_CON_TRATTAMENTO_BASSO_EMISSIVO
            Case "Singolo senza trattamento basso emissivo" : Return E_TIPO_VETRO_SERRAMENTI.SINGOLO_SENZA_TRATTAMENTO_BASSO_EMISSIVO
            Case "Doppio con trattamento basso emissivo" : Return E_TIPO_VETRO_SERRAMENTI.DOPPIO_CON_TRATTAMENTO_BASSO_EMISSIVO
            Case "Doppio senza trattamento basso emissivo" : Return E_TIPO_VETRO_SERRAMENTI.DOPPIO_SENZA_TRATTAMENTO_BASSO_EMISSIVO
            Case "Triplo con trattamento basso emissivo" : Return E_TIPO_VETRO_SERRAMENTI.TRIPLO_CON_TRATTAMENTO_BASSO_EMISSIVO
            Case "Triplo senza trattamento basso emissivo" : Return E_TIPO_VETRO_SERRAMENTI.TRIPLO_SENZA_TRATTAMENTO_BASSO_EMISSIVO
        End Select
    End Function
    ''' <summary>
    ''' Reverse of the previous function, using the same six literals, so each member survives text
    ''' and back.
    ''' </summary>
    Public Shared Function TIPO_VETRO_SERRAMENTI_Da_Enum_a_String(ByVal E As E_TIPO_VETRO_SERRAMENTI) As String
        On Error Resume Next
        Select Case E
            Case E_TIPO_VETRO_SERRAMENTI.SINGOLO_CON_TRATTAMENTO_BASSO_EMISSIVO : Return "Singolo con trattamento basso emissivo"
            Case E_TIPO_VETRO_SERRAMENTI.SINGOLO_SENZA_TRATTAMENTO_BASSO_EMISSIVO : Return "Singolo senza trattamento basso emissivo"
            Case E_TIPO_VETRO_SERRAMENTI.DOPPIO_CON_TRATTAMENTO_BASSO_EMISSIVO : Return "Doppio con trattamento basso emissivo"
            Case E_TIPO_VETRO_SERRAMENTI.DOPPIO_SENZA_TRATTAMENTO_BASSO_EMISSIVO : Return "Doppio senza trattamento basso emissivo"
            Case E_TIPO_VETRO_SERRAMENTI.TRIPLO_CON_TRATTAMENTO_BASSO_EMISSIVO : Return "Triplo con trattamento basso emissivo"
            Case E_TIPO_VETRO_SERRAMENTI.TRIPLO_SENZA_TRATTAMENTO_BASSO_EMISSIVO : Return "Triplo senza trattamento basso emissivo"
        End Select
    End Function
    ''' <summary>
    ''' Unrecognised text gives SENZA_CONTROLLO, the value-0 member, for which function_Fc returns
    ''' 1.
    ''' </summary>
    Public Shared Function FATTORE_ILLUMINAMENTO_COSTANTE_Da_String_a_Enum(ByVal E As String) As E_FATTORE_ILLUMINAMENTO_COSTANTE
        On Error Resume Next
        Select Case E
            Case "Senza controllo dell'illuminamento costante" : Return E_FATTORE_ILLUMINAMENTO_COSTANTE.SENZA_CONTROLLO
            Case "Con controllo dell'illuminamento costante" : Return E_FATTORE_ILLUMINAMENTO_COSTANTE.CON_CONTROLLO
        End Select
    End Function
    ''' <summary>
    ''' Enum-to-text counterpart using the same two literals; an undefined value returns Nothing.
    ''' </summary>
    Public Shared Function FATTORE_ILLUMINAMENTO_COSTANTE_Da_Enum_a_String(ByVal E As E_FATTORE_ILLUMINAMENTO_COSTANTE) As String
        On Error Resume Next
        Select Case E
            Case E_FATTORE_ILLUMINAMENTO_COSTANTE.SENZA_CONTROLLO : Return "Senza controllo dell'illuminamento costante"
            Case E_FATTORE_ILLUMINAMENTO_COSTANTE.CON_CONTROLLO : Return "Con controllo dell'illuminamento costante"
        End Select
    End Function
    ''' <summary>
    ''' Display text for the lamp type. There is no text-to-enum counterpart in this class.
    ''' </summary>
    Public Shared Function TIPO_LAMPADA_Da_Enum_a_String(ByVal E As E_TIPO_LAMPADA) As String
        On Error Resume Next
        Select Case E
            Case E_TIPO_LAMPADA.LAMPADE_AD_INCANDESCENZA : Return "Lampade ad incandescenza"
            Case E_TIPO_LAMPADA.LAMPADE_FLUORESCENTI : Return "Lampade fluorescenti"
            Case E_TIPO_LAMPADA.LAMPADE_A_LED : Return "Lampade a led"
            Case E_TIPO_LAMPADA.LAMPADE_A_SCARICA : Return "Lampade a scarica"
            ' The explicit Case Else returns String.Empty rather than Nothing, covering NC and any
            ' number that has no member.
            Case Else
                Return String.Empty
        End Select
    End Function
    ''' <summary>
    ''' Per-lamp-type value exposed through the TipoLampadaFattore property, returned as Single.
    ''' </summary>
    Public Shared Function TIPO_LAMPADA_Fattore(ByVal E As E_TIPO_LAMPADA) As Single
        On Error Resume Next
        Select Case E
            Case E_TIPO_LAMPADA.LAMPADE_AD_INCANDESCENZA : Return 15
            Case E_TIPO_LAMPADA.LAMPADE_FLUORESCENTI : Return 50
            Case E_TIPO_LAMPADA.LAMPADE_A_LED : Return 65
            Case E_TIPO_LAMPADA.LAMPADE_A_SCARICA : Return 20
            ' NC, or any number without a case, returns 0.
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Collapses the Certificazione.Sostituzione relamping categories into the four lamp groups.
    ''' INCANDESCENZA and ALOGENE become incandescent; FLUORESCENIT and INDUZIONE become
    ''' fluorescent; LED stays LED; MERCURIO, IODURI and both SODIO kinds become discharge. A
    ''' category without a case returns NC, so chaining the result into TIPO_LAMPADA_Fattore gives
    ''' 0.
    ''' </summary>
    Public Shared Function TIPO_LAMPADA_Da_RELAMPING(ByVal E As Certificazione.Sostituzione.E_TIPOLOGIA_RELAMPING) As E_TIPO_LAMPADA
        On Error Resume Next
        Select Case E
            Case Certificazione.Sostituzione.E_TIPOLOGIA_RELAMPING.INCANDESCENZA, Certificazione.Sostituzione.E_TIPOLOGIA_RELAMPING.ALOGENE
                Return E_TIPO_LAMPADA.LAMPADE_AD_INCANDESCENZA
            Case Certificazione.Sostituzione.E_TIPOLOGIA_RELAMPING.FLUORESCENIT, Certificazione.Sostituzione.E_TIPOLOGIA_RELAMPING.INDUZIONE
                Return E_TIPO_LAMPADA.LAMPADE_FLUORESCENTI
            Case Certificazione.Sostituzione.E_TIPOLOGIA_RELAMPING.LED
                Return E_TIPO_LAMPADA.LAMPADE_A_LED
            Case Certificazione.Sostituzione.E_TIPOLOGIA_RELAMPING.MERCURIO, Certificazione.Sostituzione.E_TIPOLOGIA_RELAMPING.IODURI, Certificazione.Sostituzione.E_TIPOLOGIA_RELAMPING.SODIO_BASSA_PRESSIONE, Certificazione.Sostituzione.E_TIPOLOGIA_RELAMPING.SODIO_ALTA_PRESSIONE
                Return E_TIPO_LAMPADA.LAMPADE_A_SCARICA
        End Select
    End Function

#Region "TEMP x3"

    ''' <summary>
    ''' The attribute names x1 to x16 and the element name x13 are the keys in stored XML, so
    ''' renaming one makes existing files load with the constructor default for that value. This
    ''' power is what Wn_punto returns when ill_UsaCENED2 is False.
    ''' </summary>
    <Xml.Serialization.XmlAttribute(AttributeName:="x1")>
    Public Property PotenzaTotaleIlluminazioneArtificiale As Double
    ''' <summary>
    ''' Default parameterised read-only property, so callers can write instance(superficie,
    ''' classificazione). XmlSerializer skips read-only properties, so it is never stored. Example:
    ''' with ill_UsaCENED2 True, superficie 50 and classification E_2, function_wn gives 20 × 50 =
    ''' 1000; with the flag False the stored power is returned and both arguments are ignored.
    ''' </summary>
    Default Public ReadOnly Property Wn_punto(ByVal superficie As Double, ByVal classificazione As clProgetto.E_CLASSIFICAZIONE) As Double
        Get
            Wn_punto = PotenzaTotaleIlluminazioneArtificiale
            If ill_UsaCENED2 = True Then
                Wn_punto = function_wn(superficie, classificazione)
            End If
        End Get
    End Property
    <Xml.Serialization.XmlAttribute(AttributeName:="x2")>
    Public Property TipoIlluminamentoAmbiente As E_ILLUMINAMENTO_AMBIENTE
    <Xml.Serialization.XmlAttribute(AttributeName:="x3")>
    Public Property TipoSistemaControlloLuceArtificiale As E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE
    <Xml.Serialization.XmlAttribute(AttributeName:="x4")>
    Public Property TipoSistemaControlloPresenza As E_TIPO_SISTEMA_CONTROLLO_PRESENZA
    ''' <summary>
    ''' When True, function_Fo returns 1 for a SUtile over 30 on its non-special, non-centralised
    ''' path.
    ''' </summary>
    <Xml.Serialization.XmlAttribute(AttributeName:="x5")>
    Public Property boolAccensioneContemporaneaApparecchi As Boolean
    <Xml.Serialization.XmlAttribute(AttributeName:="x6")>
    Public Property TipoVetroSerramenti As E_TIPO_VETRO_SERRAMENTI
    ''' <summary>
    ''' Not assigned by the constructor, so a new instance starts at SENZA_CONTROLLO, the value-0
    ''' member.
    ''' </summary>
    <Xml.Serialization.XmlAttribute(AttributeName:="x7")>
    Public Property FattoreIlluminamentoCostante As E_FATTORE_ILLUMINAMENTO_COSTANTE
    ''' <summary>
    ''' Switch read by Wn_punto: True replaces the stored total power with the surface-based value
    ''' from function_wn.
    ''' </summary>
    <Xml.Serialization.XmlAttribute(AttributeName:="x8")>
    Public Property ill_UsaCENED2 As Boolean
    ''' <summary>
    ''' Any non-zero value makes BassoEmissivo True, even for glass without the low-emissive
    ''' treatment.
    ''' </summary>
    <Xml.Serialization.XmlAttribute(AttributeName:="x9")>
    Public Property faPersonale As Double
    <Xml.Serialization.XmlAttribute(AttributeName:="x10")>
    Public Property impostafaPersonale As Boolean
    ''' <summary>
    ''' Computed on every read from TipoVetroSerramenti and faPersonale, and not written to XML.
    ''' </summary>
    Public ReadOnly Property BassoEmissivo As Boolean
        Get
            Select Case Me.TipoVetroSerramenti
                Case E_TIPO_VETRO_SERRAMENTI.SINGOLO_CON_TRATTAMENTO_BASSO_EMISSIVO,
                     E_TIPO_VETRO_SERRAMENTI.DOPPIO_CON_TRATTAMENTO_BASSO_EMISSIVO,
                     E_TIPO_VETRO_SERRAMENTI.TRIPLO_CON_TRATTAMENTO_BASSO_EMISSIVO
                    Return True
                ' Example: DOPPIO_SENZA_TRATTAMENTO_BASSO_EMISSIVO gives False with faPersonale 0
                ' and True with faPersonale 0.3.
                Case Else : Return faPersonale <> 0
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Drives TipoLampadaFattore. New instances start at LAMPADE_AD_INCANDESCENZA, whose numeric
    ''' value is 22.
    ''' </summary>
    <Xml.Serialization.XmlAttribute(AttributeName:="x11")>
    Public Property TipoLampada As E_TIPO_LAMPADA
    ''' <summary>
    ''' Recomputed from TipoLampada on each read, so it needs no storage. For example, LAMPADE_A_LED
    ''' gives 65 and NC gives 0.
    ''' </summary>
    Public ReadOnly Property TipoLampadaFattore As Single
        Get
            Return TIPO_LAMPADA_Fattore(TipoLampada)
        End Get
    End Property
    <Xml.Serialization.XmlAttribute(AttributeName:="x12")>
    Public Property Diagnosi_ModificaOreILL As Boolean
    ''' <summary>
    ''' A public field rather than a property; the XmlElement attribute writes each array item as
    ''' its own x13 element. Index 0 is January and index 11 is December, as Diagnosi_OreILL_Mensile
    ''' shows by passing nMese + 1 as the month.
    ''' </summary>
    <Xml.Serialization.XmlElement(ElementName:="x13")>
    Public Diagnosi_OreILL() As Double
    ''' <summary>
    ''' Turns the stored daily value for month nMese (0–11) into a month total. The array must not
    ''' be Nothing and nMese must not be negative, since neither case is checked before indexing.
    ''' </summary>
    Public ReadOnly Property Diagnosi_OreILL_Mensile(ByVal nMese As Integer) As Double
        Get
            ' Indices above 11, or past the end of a shorter array, return 0 instead of failing.
            If nMese > 11 Then Return 0
            If nMese >= Diagnosi_OreILL.Length Then Return 0
            ' The fixed year 2010 is not a leap year, so February always counts 28 days. Example:
            ' a stored 8 gives 8 × 28 = 224 for nMese 1 and 8 × 31 = 248 for nMese 0.
            Return Diagnosi_OreILL(nMese) * DateTime.DaysInMonth(2010, nMese + 1)
        End Get
    End Property
    ''' <summary>
    ''' Packs the first 12 entries into one string separated by "|", the format
    ''' Diagnosi_OreILL_FromString reads back. The array needs at least 12 entries, or indexing
    ''' fails.
    ''' </summary>
    Public Function Diagnosi_OreILL_ToString() As String
        Dim tmpStrings(11) As String
        For i As Int16 = 0 To 11
            ' Str always uses a period as decimal separator and puts a space before non-negative
            ' numbers, so the text does not depend on the machine's regional settings. For
            ' example, 2.5 becomes " 2.5".
            tmpStrings(i) = Str(Diagnosi_OreILL(i))
        Next
        ' Example: values 2.5 and 3 followed by zeros give " 2.5| 3| 0|…", 12 fields in all.
        Return String.Join("|", tmpStrings)
    End Function
    ''' <summary>
    ''' Rebuilds the 12 months from the format written by Diagnosi_OreILL_ToString.
    ''' </summary>
    Public Sub Diagnosi_OreILL_FromString(ByVal s As String)
        ' The array is replaced first with 12 zeros, so earlier values are discarded and any month
        ' the string does not supply stays 0. This also shrinks the constructor's 24-entry array
        ' to 12.
        Diagnosi_OreILL = New Double(11) {}
        ' Nothing or empty input leaves all 12 months at 0.
        If s Is Nothing OrElse String.IsNullOrEmpty(s) Then Exit Sub
        Dim tmpStrings = s.Split("|")
        For i As Int16 = 0 To 11
            ' Fewer than 12 fields ends the loop early, leaving the remaining months at 0. Fields
            ' past the twelfth are never read.
            If tmpStrings.Length <= i Then Return
            ' Val reads the period as decimal separator and skips the leading space that Str adds.
            ' A field that IsNumeric rejects leaves that month at 0.
            If IsNumeric(tmpStrings(i)) Then Diagnosi_OreILL(i) = Val(tmpStrings(i))
        Next
    End Sub

    <Xml.Serialization.XmlAttribute(AttributeName:="x14")>
    Public Property Diagnosi_Wp As Double
    <Xml.Serialization.XmlAttribute(AttributeName:="x15")>
    Public Property WpPersonale As Double
    <Xml.Serialization.XmlAttribute(AttributeName:="x16")>
    Public Property impostaWpPersonale As Boolean
    ''' <summary>
    ''' Returns WpPersonale only when impostaWpPersonale is set, otherwise the fixed 6. For example,
    ''' WpPersonale 8 with the flag False still gives 6. Being read-only, it is not written to XML.
    ''' </summary>
    Public ReadOnly Property Wp As Double
        Get
            If impostaWpPersonale Then
                Return WpPersonale
            Else
                Return 6
            End If
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Surface-based value used by Wn_punto: 25 per unit of superficie for E_3 and 20 for every
    ''' other classification. Example: superficie 120 gives 3000 for E_3 and 2400 otherwise; a
    ''' superficie of 0 gives 0.
    ''' </summary>
    Public Shared Function function_wn(ByVal superficie As Double, ByVal classificazione As clProgetto.E_CLASSIFICAZIONE) As Double
        On Error Resume Next
        Function_wn = 0
        Select Case classificazione
            Case clProgetto.E_CLASSIFICAZIONE.E_3 : Function_wn = 25
            Case Else : Function_wn = 20
        End Select
        ' The rate chosen above is multiplied by the surface here; before this line the result
        ' holds only the per-unit rate.
        Function_wn = Function_wn * superficie
    End Function
    ''' <summary>
    ''' Returns 1 without and 0.9 with constant-illuminance control. A value outside the two members
    ''' returns 0.
    ''' </summary>
    Public Shared Function function_Fc(ByVal FattoreIlluminamentoCostante As E_FATTORE_ILLUMINAMENTO_COSTANTE) As Double
        On Error Resume Next
        Select Case FattoreIlluminamentoCostante
            Case E_FATTORE_ILLUMINAMENTO_COSTANTE.SENZA_CONTROLLO : Return 1
            Case E_FATTORE_ILLUMINAMENTO_COSTANTE.CON_CONTROLLO : Return 0.9
        End Select
    End Function
    ''' <summary>
    ''' Maps each presence-control option to a factor from 0.8 to 1; the two auto-OFF and
    ''' light-variator options with a sensor sit between. An undefined value returns 0.
    ''' </summary>
    Public Shared Function function_Foc(ByVal TipoSistemaControllo As E_TIPO_SISTEMA_CONTROLLO_PRESENZA) As Double
        On Error Resume Next
        Select Case TipoSistemaControllo
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.SENZA_SENSORE_MANUALE_ON_OFF : Return 1
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.SENZA_SENSORE_MANUALE_ON_OFF_piu_SISTEMA_AUTOMATICO : Return 0.95
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_AUTO_ON_VARIATORE_LUCE : Return 0.95
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_AUTO_ON_AUTO_OFF : Return 0.9
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_MANUALE_ON_VARIATORE_LUCE : Return 0.9
            Case E_TIPO_SISTEMA_CONTROLLO_PRESENZA.CON_SENSORE_MANUALE_ON_AUTO_OFF : Return 0.8
        End Select
    End Function
    ''' <summary>
    ''' Coefficient table indexed by illuminance band (row) and E_D (column). Example:
    ''' DA_300_A_500_LUX with E_D._3 returns 1.2425. Any combination outside the listed members
    ''' returns 0.
    ''' </summary>
    Public Shared Function function_a(ByVal IlluminamentoAmbiente As E_ILLUMINAMENTO_AMBIENTE, ByVal D As E_D) As Double
        On Error Resume Next
        Select Case IlluminamentoAmbiente
            Case E_ILLUMINAMENTO_AMBIENTE.INFERIORE_300_LUX
                Select Case D
                    Case E_D._1 : Return 0
                    Case E_D._2 : Return 1.2425
                    Case E_D._3 : Return 1.3097
                    Case E_D._4 : Return 1.2904
                End Select
            Case E_ILLUMINAMENTO_AMBIENTE.DA_300_A_500_LUX
                Select Case D
                    Case E_D._1 : Return 0
                    Case E_D._2 : Return 0.9432
                    Case E_D._3 : Return 1.2425
                    Case E_D._4 : Return 1.322
                End Select
            Case E_ILLUMINAMENTO_AMBIENTE.SUPERIORE_500_LUX
                Select Case D
                    Case E_D._1 : Return 0
                    Case E_D._2 : Return 0.6692
                    Case E_D._3 : Return 1.0054
                    Case E_D._4 : Return 1.2812
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Companion table to function_a with the same row and column selectors. Every non-zero entry
    ''' is negative; for example, SUPERIORE_500_LUX with E_D._4 returns -0.0121.
    ''' </summary>
    Public Shared Function function_b(ByVal IlluminamentoAmbiente As E_ILLUMINAMENTO_AMBIENTE, ByVal D As E_D) As Double
        On Error Resume Next
        Select Case IlluminamentoAmbiente
            Case E_ILLUMINAMENTO_AMBIENTE.INFERIORE_300_LUX
                Select Case D
                    Case E_D._1 : Return 0
                    Case E_D._2 : Return -0.0117
                    Case E_D._3 : Return -0.0106
                    Case E_D._4 : Return -0.0088
                End Select
            Case E_ILLUMINAMENTO_AMBIENTE.DA_300_A_500_LUX
                Select Case D
                    Case E_D._1 : Return 0
                    Case E_D._2 : Return -0.0094
                    Case E_D._3 : Return -0.0117
                    Case E_D._4 : Return -0.011
                End Select
            Case E_ILLUMINAMENTO_AMBIENTE.SUPERIORE_500_LUX
                Select Case D
                    Case E_D._1 : Return 0
                    Case E_D._2 : Return -0.0067
                    Case E_D._3 : Return -0.0098
                    Case E_D._4 : Return -0.0121
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Table indexed by control system and E_D. For every column other than _1, the AUTOMATICO
    ''' entry (0.75–0.85) is higher than the MANUALE one (0.2–0.4); for example, E_D._2 gives 0.2
    ''' for MANUALE and 0.75 for AUTOMATICO.
    ''' </summary>
    Public Shared Function function_FD_c(ByVal SistemaControlloLuceArtificiale As E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE, ByVal D As E_D) As Double
        On Error Resume Next
        Select Case SistemaControlloLuceArtificiale
            Case E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE.MANUALE
                Select Case D
                    Case E_D._1 : Return 0
                    Case E_D._2 : Return 0.2
                    Case E_D._3 : Return 0.3
                    Case E_D._4 : Return 0.4
                End Select
            Case E_SISTEMA_CONTROLLO_LUCE_ARTIFICIALE.AUTOMATICO
                Select Case D
                    Case E_D._1 : Return 0
                    Case E_D._2 : Return 0.75
                    Case E_D._3 : Return 0.77
                    Case E_D._4 : Return 0.85
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Chooses between a fixed 1 and a three-piece formula in outILL's Fa and Foc values. The
    ''' formula runs for the special room types, and otherwise unless switching is centralised or
    ''' all fittings switch together on a SUtile over 30. progettoCorrente and inpILL are read only
    ''' on the non-special path, and outILL only when the formula runs, so Fa and Foc must already
    ''' hold this case's values.
    ''' </summary>
    Public Shared Function function_Fo(ByVal progettoCorrente As clProgetto, ByVal Classificazione As clProgetto.E_CLASSIFICAZIONE, ByVal cmbTipologiaAmbiente As Integer, ByVal SUtile As Double, ByVal inpILL As cl_INPUT_Illuminazione, ByVal outILL As cl_OUTPUT_Illuminazione_Interna) As Double
        On Error Resume Next
        ' Set only for room index 3 under E_2 and index 1 under E_4_1, the indices whose labels in
        ' function_Fa are "Officine, autorimesse, cucine di grandi dimensioni" and "Corridoio".
        Dim TipologiaAmbienteParticolare As Boolean = False
        Select Case Classificazione
            Case clProgetto.E_CLASSIFICAZIONE.E_2
                Select Case cmbTipologiaAmbiente
                    Case 3 : TipologiaAmbienteParticolare = True
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                Select Case cmbTipologiaAmbiente
                    Case 1 : TipologiaAmbienteParticolare = True
                End Select
        End Select
        Dim CalcolaFo_Formula As Boolean = False
        If TipologiaAmbienteParticolare = True Then
            CalcolaFo_Formula = True
        Else
            ' Centralised switching ends the function with 1 before inpILL is read.
            If progettoCorrente.Ill_SistemaAccensione = clProgetto.E_ILL_SISTEMA_ACCENSIONE.Centralizzato Then Return 1
            If inpILL.boolAccensioneContemporaneaApparecchi Then
                ' The test is strictly greater, so a SUtile of exactly 30 still goes to the
                ' formula.
                If SUtile > 30 Then Return 1
                CalcolaFo_Formula = True
            Else
                CalcolaFo_Formula = True
            End If
        End If
        If CalcolaFo_Formula Then
            ' First piece, for Fa from 0 up to but excluding 0.2: a straight line from 1 at Fa 0
            ' down to Foc at Fa 0.2. Example: Fa 0.1 and Foc 0.9 give 1 - 0.1 × 0.1 / 0.2 = 0.95.
            If outILL.Fa >= 0 And outILL.Fa < 0.2 Then
                Return 1 - (1 - outILL.Foc) * outILL.Fa / 0.2
            Else
                ' Second piece, for any Fa below 0.9 outside the first range, which includes
                ' negative Fa: Foc + 0.2 - Fa. It equals Foc at Fa 0.2, so it joins the first
                ' piece. Example: Fa 0.5 and Foc 0.9 give 0.6.
                If outILL.Fa < 0.9 Then
                    Return outILL.Foc + 0.2 - outILL.Fa
                Else
                    ' Third piece, for Fa of 0.9 or more. At Fa 0.9 it equals Foc - 0.7, matching
                    ' the second piece, and it reaches 0 at Fa 1. Example: Fa 0.9 and Foc 0.9 give
                    ' (7 - 9) × (-0.1) = 0.2.
                    Return (7 - 10 * outILL.Foc) * (outILL.Fa - 1)
                End If
            End If
        Else
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Monthly table chosen by region, then by month index 0–11, then by E_D. The region comes from
    ''' CodificaRegioneGeografica, so the project's ZonaGeografica text decides which table is used.
    ''' Example: NORD, nMese 5 and E_D._2 return 1.41. A month outside 0–11 returns 0.
    ''' </summary>
    Public Shared Function function_CD_s(ByVal progettoCorrente As clProgetto, ByVal D As E_D, ByVal nMese As Integer) As Double
        On Error Resume Next
        Select Case CodificaRegioneGeografica(progettoCorrente)
            ' NESSUNA, reached only when ZonaGeografica is "-", returns 0 for every month and
            ' column.
            Case E_REGIONE_GEOGRAFICA.NESSUNA : Return 0
            ' Besides TRANSPADANA, this table also serves any ZonaGeografica text that
            ' CodificaRegioneGeografica does not recognise.
            Case E_REGIONE_GEOGRAFICA.NORD
                Select Case nMese
                    Case 0
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.49
                            Case E_D._3 : Return 0.59
                            Case E_D._4 : Return 0.7
                        End Select
                    Case 1
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.74
                            Case E_D._3 : Return 0.84
                            Case E_D._4 : Return 0.92
                        End Select
                    Case 2
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.09
                            Case E_D._3 : Return 1.11
                            Case E_D._4 : Return 1.1
                        End Select
                    Case 3
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.26
                            Case E_D._3 : Return 1.21
                            Case E_D._4 : Return 1.14
                        End Select
                    Case 4
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.35
                            Case E_D._3 : Return 1.25
                            Case E_D._4 : Return 1.17
                        End Select
                    Case 5
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.41
                            Case E_D._3 : Return 1.27
                            Case E_D._4 : Return 1.16
                        End Select
                    Case 6
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.38
                            Case E_D._3 : Return 1.26
                            Case E_D._4 : Return 1.17
                        End Select
                    Case 7
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.31
                            Case E_D._3 : Return 1.25
                            Case E_D._4 : Return 1.17
                        End Select
                    Case 8
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.09
                            Case E_D._3 : Return 1.11
                            Case E_D._4 : Return 1.1
                        End Select
                    Case 9
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.87
                            Case E_D._3 : Return 0.94
                            Case E_D._4 : Return 0.98
                        End Select
                    Case 10
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.56
                            Case E_D._3 : Return 0.66
                            Case E_D._4 : Return 0.76
                        End Select
                    Case 11
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.42
                            Case E_D._3 : Return 0.51
                            Case E_D._4 : Return 0.63
                        End Select
                End Select
            ' Serves both CISPADANA and SARDEGNA, which CodificaRegioneGeografica maps to CENTRO.
            Case E_REGIONE_GEOGRAFICA.CENTRO
                Select Case nMese
                    Case 0
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.57
                            Case E_D._3 : Return 0.665
                            Case E_D._4 : Return 0.765
                        End Select
                    Case 1
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.805
                            Case E_D._3 : Return 0.875
                            Case E_D._4 : Return 0.945
                        End Select
                    Case 2
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.085
                            Case E_D._3 : Return 1.08
                            Case E_D._4 : Return 1.075
                        End Select
                    Case 3
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.24
                            Case E_D._3 : Return 1.17
                            Case E_D._4 : Return 1.115
                        End Select
                    Case 4
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.3
                            Case E_D._3 : Return 1.21
                            Case E_D._4 : Return 1.135
                        End Select
                    Case 5
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.29
                            Case E_D._3 : Return 1.21
                            Case E_D._4 : Return 1.13
                        End Select
                    Case 6
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.31
                            Case E_D._3 : Return 1.225
                            Case E_D._4 : Return 1.135
                        End Select
                    Case 7
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.255
                            Case E_D._3 : Return 1.195
                            Case E_D._4 : Return 1.125
                        End Select
                    Case 8
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.065
                            Case E_D._3 : Return 1.08
                            Case E_D._4 : Return 1.075
                        End Select
                    Case 9
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.9
                            Case E_D._3 : Return 0.945
                            Case E_D._4 : Return 0.975
                        End Select
                    Case 10
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.655
                            Case E_D._3 : Return 0.735
                            Case E_D._4 : Return 0.815
                        End Select
                    Case 11
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.51
                            Case E_D._3 : Return 0.6
                            Case E_D._4 : Return 0.705
                        End Select
                End Select
            ' Serves both CENTRALE E MERIDIONALE and SICILIA.
            Case E_REGIONE_GEOGRAFICA.SUD
                Select Case nMese
                    Case 0
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.65
                            Case E_D._3 : Return 0.74
                            Case E_D._4 : Return 0.83
                        End Select
                    Case 1
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.87
                            Case E_D._3 : Return 0.91
                            Case E_D._4 : Return 0.97
                        End Select
                    Case 2
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.08
                            Case E_D._3 : Return 1.05
                            Case E_D._4 : Return 1.05
                        End Select
                    Case 3
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.22
                            Case E_D._3 : Return 1.13
                            Case E_D._4 : Return 1.09
                        End Select
                    Case 4
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.25
                            Case E_D._3 : Return 1.17
                            Case E_D._4 : Return 1.1
                        End Select
                    Case 5
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.17
                            Case E_D._3 : Return 1.15
                            Case E_D._4 : Return 1.1
                        End Select
                    Case 6
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.24
                            Case E_D._3 : Return 1.19
                            Case E_D._4 : Return 1.1
                        End Select
                    Case 7
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.2
                            Case E_D._3 : Return 1.14
                            Case E_D._4 : Return 1.08
                        End Select
                    Case 8
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 1.04
                            Case E_D._3 : Return 1.05
                            Case E_D._4 : Return 1.05
                        End Select
                    Case 9
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.93
                            Case E_D._3 : Return 0.95
                            Case E_D._4 : Return 0.97
                        End Select
                    Case 10
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.75
                            Case E_D._3 : Return 0.81
                            Case E_D._4 : Return 0.87
                        End Select
                    Case 11
                        Select Case D
                            Case E_D._1 : Return 0
                            Case E_D._2 : Return 0.6
                            Case E_D._3 : Return 0.69
                            Case E_D._4 : Return 0.78
                        End Select
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Fixed value per glass type. For each pane count, the treated variant is lower than the
    ''' untreated one; for example, DOPPIO gives 0.78 treated and 0.82 untreated. An undefined value
    ''' returns 0.
    ''' </summary>
    Public Shared Function function_TauD65(ByVal TipoVetroSerramenti As E_TIPO_VETRO_SERRAMENTI) As Double
        On Error Resume Next
        Select Case TipoVetroSerramenti
            Case E_TIPO_VETRO_SERRAMENTI.SINGOLO_CON_TRATTAMENTO_BASSO_EMISSIVO : Return 0.85
            Case E_TIPO_VETRO_SERRAMENTI.SINGOLO_SENZA_TRATTAMENTO_BASSO_EMISSIVO : Return 0.9
            Case E_TIPO_VETRO_SERRAMENTI.DOPPIO_CON_TRATTAMENTO_BASSO_EMISSIVO : Return 0.78
            Case E_TIPO_VETRO_SERRAMENTI.DOPPIO_SENZA_TRATTAMENTO_BASSO_EMISSIVO : Return 0.82
            Case E_TIPO_VETRO_SERRAMENTI.TRIPLO_CON_TRATTAMENTO_BASSO_EMISSIVO : Return 0.69
            Case E_TIPO_VETRO_SERRAMENTI.TRIPLO_SENZA_TRATTAMENTO_BASSO_EMISSIVO : Return 0.75
        End Select
    End Function
    ''' <summary>
    ''' Looks up a value by classification, for some classifications by subclassification too, and
    ''' by the room index cmbTipologiaAmbiente, whose order the trailing comments give. Any
    ''' combination without a case returns 0, such as an index past the end of the list or a
    ''' subclassification that is not tested. Every result lies between 0 and 0.9.
    ''' </summary>
    Public Shared Function function_Fa(ByVal Classificazione As clProgetto.E_CLASSIFICAZIONE, ByVal SubClassificazione As clProgetto.E_SUBCLASSIFICAZIONE, ByVal cmbTipologiaAmbiente As Integer) As Double
        On Error Resume Next
        Select Case Classificazione
            Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                ' Only this subclassification of E_1_1 has a table; any other E_1_1
                ' subclassification falls through and returns 0.
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi Then
                    Select Case cmbTipologiaAmbiente
                        Case 0 : Return 0.5 'Camerate e camere di 6 persone
                        Case 1 : Return 0.6 'Camerate e camere di meno di 6 persone
                        Case 2 : Return 0.9 'Corridoi
                        Case 3 : Return 0.9 'Scale
                    End Select
                End If
            Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                Select Case cmbTipologiaAmbiente
                    Case 0 : Return 0 'Aule lezione
                    Case 1 : Return 0.5 'Ambulatori
                    Case 2 : Return 0 'Corridoio
                    Case 3 : Return 0.6 'Laboratori
                    Case 4 : Return 0.4 'Sala d'attesa
                    Case 5 : Return 0.4 'Sale riunioni
                    Case 6 : Return 0.9 'Scale
                    Case 7 : Return 0.9 'Spogliatoi
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_2
                Select Case cmbTipologiaAmbiente
                    Case 0 : Return 0.1 'Archivi, magazzini, depositi (in relazione alla destinazione d'uso)
                    Case 1 : Return 0 'Auditori e sale cinematografiche
                    Case 2 : Return 0 'Corridoio
                    Case 3 : Return 0.5 'Officine, autorimesse, cucine di grandi dimensioni
                    Case 4 : Return 0.4 'Sala conferenze, meeting, attesa
                    Case 5 : Return 0.9 'Servizi igienici
                    Case 6 : Return 0.9 'Spogliatoi
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_3
                Select Case cmbTipologiaAmbiente
                    Case 0 : Return 0 'Aule lezione
                    Case 1 : Return 0 'Auditori e sale cinematografiche
                    Case 2 : Return 0 'Corridoio
                    Case 3 : Return 0 'Laboratori
                    Case 4 : Return 0 'Palestre
                    Case 5 : Return 0 'Sala conferenze, meeting, attesa
                    Case 6 : Return 0 'Sale riunioni
                    Case 7 : Return 0 'Scale
                    Case 8 : Return 0 'Sedi espositive/museali
                    Case 9 : Return 0.9 'Servizi igienici
                    Case 10 : Return 0.9 'Spogliatoi
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                Select Case cmbTipologiaAmbiente
                    Case 0 : Return 0 'Aule lezione
                    Case 1 : Return 0 'Corridoio
                    Case 2 : Return 0 'Sale riunioni
                    Case 3 : Return 0.9 'Servizi igienici
                    Case 4 : Return 0.9 'Spogliatoi
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                ' E_4_2 tests two subclassifications in turn, and the same index can give
                ' different values. For example, index 1 gives 0.2 for E_4_2_Biblioteche but 0 for
                ' E_4_2_Luoghi_di_culto_mostre_musei.
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Biblioteche Then
                    Select Case cmbTipologiaAmbiente
                        Case 0 : Return 0 'Corridoio
                        Case 1 : Return 0.2 'Scale (zona studio)
                        Case 2 : Return 0.9 'Servizi igienici
                        Case 3 : Return 0.9 'Spogliatoi
                    End Select
                End If
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Luoghi_di_culto_mostre_musei Then
                    Select Case cmbTipologiaAmbiente
                        Case 0 : Return 0 'Corridoio
                        Case 1 : Return 0 'Scale
                        Case 2 : Return 0.9 'Servizi igienici
                        Case 3 : Return 0.9 'Spogliatoi
                    End Select
                End If
            Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                ' Each of the three E_4_3 subclassifications has its own index list. Index 2, for
                ' instance, gives 0 for E_4_3_Bar, 0.4 for E_4_3_Ristoranti and 0.9 for
                ' E_4_3_Sale_da_ballo_discoteche.
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar Then
                    Select Case cmbTipologiaAmbiente
                        Case 0 : Return 0 'Corridoio
                        Case 1 : Return 0 'Locali lavaggio componenti
                        Case 2 : Return 0 'Scale
                        Case 3 : Return 0.9 'Servizi igienici
                        Case 4 : Return 0.9 'Spogliatoi
                    End Select
                End If
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti Then
                    Select Case cmbTipologiaAmbiente
                        Case 0 : Return 0 'Corridoio
                        Case 1 : Return 0 'Locali lavaggio componenti
                        Case 2 : Return 0.4 'Magazzini
                        Case 3 : Return 0.4 'Sala consumazioni mense e pizzerie
                        Case 4 : Return 0.9 'Servizi igienici
                        Case 5 : Return 0.9 'Spogliatoi
                    End Select
                End If
                If SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche Then
                    Select Case cmbTipologiaAmbiente
                        Case 0 : Return 0 'Corridoio
                        Case 1 : Return 0.9 'Servizi igienici
                        Case 2 : Return 0.9 'Spogliatoi
                    End Select
                End If
            Case clProgetto.E_CLASSIFICAZIONE.E_5
                Select Case cmbTipologiaAmbiente
                    Case 0 : Return 0 'Aule lezione
                    Case 1 : Return 0 'Auditori e sale cinematografiche
                    Case 2 : Return 0 'Corridoio
                    Case 3 : Return 0 'Laboratori
                    Case 4 : Return 0 'Palestre
                    Case 5 : Return 0 'Sale riunioni
                    Case 6 : Return 0 'Scale
                    Case 7 : Return 0.9 'Servizi igienici
                    Case 8 : Return 0.9 'Spogliatoi
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                Select Case cmbTipologiaAmbiente
                    Case 0 : Return 0 'Corridoio
                    Case 1 : Return 0 'Sale riunioni
                    Case 2 : Return 0.9 'Servizi igienici
                    Case 3 : Return 0.9 'Spogliatoi
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                Select Case cmbTipologiaAmbiente
                    Case 0 : Return 0 'Aule lezione
                    Case 1 : Return 0 'Corridoio
                    Case 2 : Return 0 'Scale
                    Case 3 : Return 0.9 'Servizi igienici
                    Case 4 : Return 0.9 'Spogliatoi
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_6_3
                Select Case cmbTipologiaAmbiente
                    Case 0 : Return 0 'Corridoio
                    Case 1 : Return 0.9 'Servizi igienici
                    Case 2 : Return 0.9 'Spogliatoi
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_7
                Select Case cmbTipologiaAmbiente
                    Case 0 : Return 0 'Aule lezione
                    Case 1 : Return 0 'Auditori e sale cinematografiche
                    Case 2 : Return 0 'Corridoio
                    Case 3 : Return 0 'Laboratori
                    Case 4 : Return 0 'Palestre
                    Case 5 : Return 0.9 'Servizi igienici
                    Case 6 : Return 0.9 'Spogliatoi
                    Case 7 : Return 0.5 'Uffici non aperti al pubblico
                    Case 8 : Return 0.5 'Uffici aperti al pubblico
                    Case 9 : Return 0.5 'Sala conferenze, riunioni, aule lezione, meeting
                    Case 10 : Return 0.5 'Sale riunioni
                    Case 11 : Return 0.5 'Laboratori stazione del traffico
                End Select
            ' E_8 returns 0 for every room index, without looking at cmbTipologiaAmbiente.
            Case clProgetto.E_CLASSIFICAZIONE.E_8
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Monthly table by classification and month index 0–11, where the trailing comments give each
    ''' month's day count. Within a classification, the 31-day months share one value, the 30-day
    ''' months a smaller one and February (index 1) the smallest. A classification without a case,
    ''' or a month outside 0–11, returns 0.
    ''' </summary>
    Public Shared Function function_tD(ByVal Classificazione As clProgetto.E_CLASSIFICAZIONE, ByVal nMese As Integer) As Double
        On Error Resume Next
        Select Case Classificazione
            ' E_1_1 and E_1_3 share one table.
            Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_3
                Select Case nMese
                    Case 0 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 230 '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 247 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 247 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 247 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 247 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_2
                Select Case nMese
                    Case 0 : Return 191 '31 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                    Case 1 : Return 173 '28 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                    Case 2 : Return 191 '31 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                    Case 3 : Return 185 '30 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                    Case 4 : Return 191 '31 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                    Case 5 : Return 185 '30 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                    Case 6 : Return 191 '31 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                    Case 7 : Return 191 '31 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                    Case 8 : Return 185 '30 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                    Case 9 : Return 191 '31 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                    Case 10 : Return 185 '30 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                    Case 11 : Return 191 '31 giorni 31-28-31-30-31-30-31-31-30-31-30-31
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_3
                Select Case nMese
                    Case 0 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 230 '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 247 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 247 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 247 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 247 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 255 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                Select Case nMese
                    Case 0 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 96 '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                Select Case nMese
                    Case 0 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 96 '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                Select Case nMese
                    Case 0 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 96 '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_5
                Select Case nMese
                    Case 0 : Return 255  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 230  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 255  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 247  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 255  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 247  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 255  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 255  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 247  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 255  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 247  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 255  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                Select Case nMese
                    Case 0 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 153 '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                Select Case nMese
                    Case 0 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 153 '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_6_3
                Select Case nMese
                    Case 0 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 153 '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 164 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 170 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_7
                Select Case nMese
                    Case 0 : Return 153 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 138 '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 153 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 148 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 153 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 148 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 153 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 153 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 148 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 153 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 148 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 153 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_8
                Select Case nMese
                    Case 0 : Return 212  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 192  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 212  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 205  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 212  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 205  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 212  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 212  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 205  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 212  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 205  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 212  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Second monthly table with the same shape and the same default of 0 as function_tD. For E_2
    ''' and E_4_2 the value is 21 every month except February's 19; the other classifications follow
    ''' the 31/30/28-day pattern.
    ''' </summary>
    Public Shared Function function_tN(ByVal Classificazione As clProgetto.E_CLASSIFICAZIONE, ByVal nMese As Integer) As Double
        On Error Resume Next
        Select Case Classificazione
            Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_3
                Select Case nMese
                    Case 0 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 153  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_2
                Select Case nMese
                    Case 0 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 19  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 21  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 21  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 21  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 21  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_3
                Select Case nMese
                    Case 0 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 153  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                Select Case nMese
                    Case 0 : Return 106  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 96  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 106  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 103  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 106  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 103  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 106  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 106  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 103  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 106  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 103  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 106  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                Select Case nMese
                    Case 0 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 19  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 21  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 21  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 21  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 21  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 21  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                Select Case nMese
                    Case 0 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 96 '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 103 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 106 '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_5
                Select Case nMese
                    Case 0 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 153  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                Select Case nMese
                    Case 0 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 153  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                Select Case nMese
                    Case 0 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 153  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_6_3
                Select Case nMese
                    Case 0 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 153  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 164  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 170  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            ' E_7 is the only case with fractional values: 17, 16.4 and 15.3 for 31-, 30- and
            ' 28-day months.
            Case clProgetto.E_CLASSIFICAZIONE.E_7
                Select Case nMese
                    Case 0 : Return 17  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 15.3 '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 17  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 16.4 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 17  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 16.4 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 17  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 17  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 16.4 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 17  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 16.4 '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 17  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
            Case clProgetto.E_CLASSIFICAZIONE.E_8
                Select Case nMese
                    Case 0 : Return 127  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 1 : Return 115  '28    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 2 : Return 127  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 3 : Return 123  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 4 : Return 127  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 5 : Return 123  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 6 : Return 127  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 7 : Return 127  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 8 : Return 123  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 9 : Return 127  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 10 : Return 123  '30    (31-28-31-30-31-30-31-31-30-31-30-31)
                    Case 11 : Return 127  '31    (31-28-31-30-31-30-31-31-30-31-30-31)
                End Select
        End Select
    End Function

#Region "clone(), deep copy"
    ''' <summary>
    ''' Deep copy made by writing the object to XML in memory and reading it back, so the copy
    ''' shares no array with the original. Only what XmlSerializer writes carries over: the public
    ''' read/write properties and the Diagnosi_OreILL field. The read-only properties are recomputed
    ''' on the copy from those values.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim ms As New System.IO.MemoryStream
        Dim xs As New System.Xml.Serialization.XmlSerializer(Me.GetType())
        xs.Serialize(ms, Me)
        ' Serialize leaves the stream positioned at its end. Rewinding to 0 is what lets
        ' Deserialize read the document just written.
        ms.Seek(0, System.IO.SeekOrigin.Begin)
        ' Deserialize runs the parameterless constructor first, then applies the stored values on
        ' top of its defaults.
        Dim cloneObj As cl_INPUT_Illuminazione = CType(xs.Deserialize(ms), cl_INPUT_Illuminazione)
        ms.Close()
        ' If any step above raised an error, On Error Resume Next skipped it and cloneObj can
        ' still be Nothing here, in which case the caller receives Nothing.
        Return cloneObj
    End Function 'clone(), deep copy
#End Region

End Class
