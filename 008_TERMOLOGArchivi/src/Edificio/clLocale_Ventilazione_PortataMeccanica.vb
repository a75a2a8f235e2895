' Holds the mechanical ventilation settings of one space, with `outVENT` carrying the matching
' output values, and converts its enum and integer codes to display text. It can be stored in two
' XML layouts. Standard XML serialization writes the short attribute names c1–d6 and mch under the
' root `LVPM`. `WriteXml` and `ReadXml` write and read the same fields as child elements of `cvp`,
' in a fixed order, and `outVENT` reads and writes its own part in the middle of that stream.
' `Clone` hands copying to a shared serializer routine, and `nMax` is a standalone lookup from an
' area code to a number.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Math
Imports TERMOLOG.Archivi.Edificio.clProgetto

Namespace Edificio
    ''' <summary>
    ''' The XmlAttribute names are what older files contain, so renaming one breaks reading of saved
    ''' data even if the property keeps its name.
    ''' </summary>
    <Serializable()> <XmlRoot("LVPM")> Public Class clLocale_Ventilazione_PortataMeccanica
        Implements ICloneable

        ''' <summary>
        ''' The value is persisted as its integer in c1, and `Stringa_TipologiaVentilazione` gives
        ''' text only for 0 to 2, so values 3 to 6 display as an empty string.
        ''' </summary>
        Public Enum E_TipologiaVentilazione
            <Description("Ventilazione meccanica controllata")> Ventilazione_meccanica_controllata = 0
            <Description("Ventilazione ibrida meccanica-naturale")> Ventilazione_ibrida_meccanica_naturale = 1
            <Description("Ventilazione meccanica controllata da un impianto di climatizzazione")> Ventilazione_meccanica_controllata_impianto_climatizzazione = 2
        ' named by part 024 (PDC)
        BES = 3
        ' named by 021's plant-system panel (ctrIMPIANTO_SI): mechanical extraction of a room's combustion air
        AspirazioneMeccanica_ARIAComburente_Locale = 4
        ' named by 021's BACS report (clStampaBACS): a heat-pump (thermodynamic) ventilation unit
        TERMODINAMICA = 5
            ' used by 021 ctrImpianto_Wizard_H.vb (ducted, centralised)
            CanalizzataCentralizzata = 6
        End Enum

        ''' <summary>
        ''' The first four members take the implicit values 0 to 3, which is why the added members
        ''' can continue at 4 and 5.
        ''' </summary>
        Public Enum E_FunzionamentoVentilatori
            Ventilatori_immissione_estrazione_doppio_con_recupero
            Ventilatori_immissione_estrazione_doppio_senza_recupero
            Solo_ventilatore_immissione
            Solo_ventilatore_estrazione
        ' named by part 024 (PDC)
        CM_CVENT1_Funz_con_occup_servizi = 4
        ' named by 021's envelope report (clXLS_Involucro)
        NON_FUNZIONANTE = 5
        End Enum

        ''' <summary>
        ''' Set to 2 by the constructor. `ReadXml` replaces any negative stored value with 0.
        ''' </summary>
        <XmlAttribute("c1")> Public Property cmbTipologiaVentilazione As E_TipologiaVentilazione

        ''' <summary>
        ''' The False defaults matter because `WriteXml` omits false flags and zero numbers, so on
        ''' reading they keep whatever the object already held.
        ''' </summary>
        <XmlAttribute("c2")> Public Property boolFreeCooling As Boolean = False
        <XmlAttribute("c3")> Public Property qve_night As Double
        ''' <summary>
        ''' Integer code from 0 to 10, turned into text by `Stringa_TipologiaDiffusore`. Any other
        ''' value shows as empty.
        ''' </summary>
        <XmlAttribute("c4")> Public Property cmbTipologiaDiffusore As Integer
        <XmlAttribute("c5")> Public Property boolImpiantoMistoAriaAcqua As Boolean = False
        <XmlAttribute("c6")> Public Property cmbDescrizioneImpiantoMisto As Integer
        <XmlAttribute("c7")> Public Property enumFunzionamentoVentilatori As E_FunzionamentoVentilatori

        <XmlAttribute("c8")> Public Property Eta_hru_eff As Double
        <XmlAttribute("c9")> Public Property qve_ext As Double

        <XmlAttribute("d1")> Public Property qve_sup As Double
        <XmlAttribute("d2")> Public Property boolPresenteSistemaControlloPortata As Boolean = False
        ''' <summary>
        ''' Both sensor codes are plain integers with no text mapping here, and `WriteXml` always
        ''' writes them, even when zero.
        ''' </summary>
        <XmlAttribute("d3")> Public Property cmbTipoSensore As Integer
        <XmlAttribute("d4")> Public Property cmbTipoSensore2 As Integer
        <XmlAttribute("d5")> Public Property boolFlussoAria As Boolean = False
        <XmlAttribute("d6")> Public Property T_ImmissioneFlussoAria As Double

        ''' <summary>
        ''' New objects start with True, but `ReadXml` sets it to False when the element is absent,
        ''' so data saved without it loads as False.
        ''' </summary>
        <XmlAttribute("mch")> Public Property mch As Boolean

        ''' <summary>
        ''' Created with the object, so it is never Nothing for a freshly constructed instance. Both
        ''' XML paths delegate to it.
        ''' </summary>
        <XmlElement("out")> Public Property outVENT As New clLocale_OUTPUT_INV_Ventilazione_PortataMeccanica

        ''' <summary>
        ''' These defaults are what a new record gets. They are also the base values that `ReadXml`
        ''' overwrites, except for `mch`, which it always sets.
        ''' </summary>
        Public Sub New()
            cmbTipologiaVentilazione = E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione
            mch = True
        End Sub

        ''' <summary>
        ''' A fixed Select on the enum rather than reading the `Description` attributes, so the
        ''' texts here differ slightly from those attributes. For example, the hybrid value reads
        ''' "(meccanica e naturale)" here.
        ''' </summary>
        Public ReadOnly Property Stringa_TipologiaVentilazione As String
            Get
                Select Case cmbTipologiaVentilazione
                    Case E_TipologiaVentilazione.Ventilazione_meccanica_controllata : Return "Ventilazione meccanica controllata"
                    Case E_TipologiaVentilazione.Ventilazione_ibrida_meccanica_naturale : Return "Ventilazione ibrida (meccanica e naturale)"
                    Case E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione : Return "Ventilazione meccanica controllata da impianto di climatizzazione"
                    Case Else : Return String.Empty
                End Select
            End Get
        End Property

        Public ReadOnly Property Stringa_TipologiaDiffusore As String
            Get
                Select Case cmbTipologiaDiffusore
                    Case 0 : Return "Informazione non nota"
                    Case 1 : Return "Diffusore a effetto elicoidale o turbolento"
                    Case 2 : Return "Diffusore a ugello (per lunga gittata)"
                    Case 3 : Return "Diffusore lineare a feritoia con lancio a getto non tangenziale"
                    Case 4 : Return "Diffusore (circolari o quadrati) a coni o settori concentrici"
                    Case 5 : Return "Diffusore lineare a feritoia con lancio tangenziale"
                    Case 6 : Return "Bocchetta a singolo o doppio filare di alette (a parete)"
                    Case 7 : Return "Diffusore a micro-ugelli"
                    Case 8 : Return "Diffusore a dislocamento, versioni cilindriche o piane"
                    Case 9 : Return "Diffusore a dislocamento per installazione sotto poltrona o a gradino (o similari)"
                    Case 10 : Return "Diffusore ad alta induzione da pavimento"
                    Case Else : Return String.Empty
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Reverse of `Stringa_FunzionamentoVentilatori` for the first four texts. `On Error Resume
        ''' Next` means no exception leaves this function.
        ''' </summary>
        Public Shared Function Enum_FunzionamentoVentilatori(ByVal s As String) As clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori
            On Error Resume Next
            Select Case s
                ' `Exit Function` returns the return variable's default, 0, which is the "with
                ' heat recovery" member. Any unmatched string also falls through to that same 0.
                Case "Ventilatori in immissione ed estrazione (doppio flusso) con recupero di calore", "0"
                    Exit Function
                Case "Ventilatori in immissione ed estrazione (doppio flusso) senza recupero di calore"
                    Enum_FunzionamentoVentilatori = E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_senza_recupero
                Case "Solo ventilatore in immissione"
                    Enum_FunzionamentoVentilatori = E_FunzionamentoVentilatori.Solo_ventilatore_immissione
                Case "Solo ventilatore in estrazione"
                    Enum_FunzionamentoVentilatori = E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
            End Select
        End Function

        ''' <summary>
        ''' Values 4 and 5 match no case, so the function returns its unassigned result, Nothing,
        ''' rather than an empty string.
        ''' </summary>
        Public Shared Function Stringa_FunzionamentoVentilatori(ByVal e As E_FunzionamentoVentilatori) As String
            On Error Resume Next
            Select Case e
                Case E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
                    Stringa_FunzionamentoVentilatori = "Ventilatori in immissione ed estrazione (doppio flusso) con recupero di calore"
                Case E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_senza_recupero
                    Stringa_FunzionamentoVentilatori = "Ventilatori in immissione ed estrazione (doppio flusso) senza recupero di calore"
                Case E_FunzionamentoVentilatori.Solo_ventilatore_immissione
                    Stringa_FunzionamentoVentilatori = "Solo ventilatore in immissione"
                Case E_FunzionamentoVentilatori.Solo_ventilatore_estrazione
                    Stringa_FunzionamentoVentilatori = "Solo ventilatore in estrazione"
            End Select
        End Function

        ''' <summary>
        ''' Pure lookup on `tipoAmbiente`. The zone classification and subclassification are looked
        ''' at only for code 99. For example, code 23 returns 5.5 and code 56 returns 7.
        ''' </summary>
        Public Shared Function nMax(ByVal classificazioneZona As clProgetto.E_CLASSIFICAZIONE, ByVal subclassificazione As clProgetto.E_SUBCLASSIFICAZIONE, ByVal tipoAmbiente As Integer) As Double
            Select Case tipoAmbiente
                Case 1, 13, 16, 25, 26, 33, 38, 52 : Return 4
                Case 2 : Return 8.5
                Case 3, 5, 10, 21, 31, 57 : Return 10
                Case 4 : Return 2.5
                Case 6, 20, 32, 40, 58 : Return 20
                Case 7 : Return 2
                Case 8, 34, 35, 36, 37, 39 : Return 3
                Case 9, 11, 17, 18, 47, 50, 51, 55 : Return 6
                Case 12, 14, 15, 19, 27, 54 : Return 8
                Case 22, 28, 29, 30, 43, 44 : Return 12
                Case 23, 48 : Return 5.5
                Case 24, 41, 42, 45, 46, 53 : Return 5
                Case 49 : Return 6.5
                Case 56 : Return 7

                ' For code 99, E_1_1 gives 3 for the colleges/barracks/prisons subclass and 1 for
                ' any other subclass. E_1_2 gives 20.
                Case 99
                    Select Case classificazioneZona
                        Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                            If subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi Then
                                Return 3
                            Else
                                Return 1
                            End If

                        Case clProgetto.E_CLASSIFICAZIONE.E_1_2 : Return 20
                    End Select

                ' Any code not listed, including 0 or negative values, yields 1.
                Case Else : Return 1
            End Select
            ' Reached only when code 99 comes with a classification other than E_1_1 or E_1_2,
            ' which gives 0 instead of the usual fallback of 1.
            Return 0
        End Function


        ''' <summary>
        ''' Reads the `cvp` layout written by `WriteXml`, and also long element names from an older
        ''' layout. Each field is tested once, in a fixed sequence, so elements must arrive in that
        ''' order. A missing element is simply skipped, leaving the current value.
        ''' </summary>
        Sub ReadXml(ByVal reader As XmlReader)
            On Error Resume Next
            ' If the reader is not positioned on a recognised start element, nothing is consumed
            ' and the object keeps its current values.
            If reader.Name = "cvp" OrElse reader.Name = "clLocale_Ventilazione_PortataMeccanica" Then
                reader.ReadStartElement()

                ' `Val` parses the invariant text written by `Str` (period decimal, leading space)
                ' and yields 0 for non-numeric text.
                If reader.Name = "c1" OrElse reader.Name = "cmbTipologiaVentilazione" Then cmbTipologiaVentilazione = Val(reader.ReadElementString())
                If cmbTipologiaVentilazione < 0 Then cmbTipologiaVentilazione = E_TipologiaVentilazione.Ventilazione_meccanica_controllata

                ' The Boolean is set by implicit conversion of the element text. Under `On Error
                ' Resume Next`, a conversion failure leaves the field unchanged and reading
                ' continues with the next test.
                If reader.Name = "c2" OrElse reader.Name = "boolFreeCooling" Then boolFreeCooling = reader.ReadElementString()

                If reader.Name = "c3" OrElse reader.Name = "qve_night" Then qve_night = Val(reader.ReadElementString())
                If reader.Name = "c4" OrElse reader.Name = "cmbTipologiaDiffusore" Then cmbTipologiaDiffusore = Val(reader.ReadElementString())

                If reader.Name = "c5" OrElse reader.Name = "boolImpiantoMistoAriaAcqua" Then boolImpiantoMistoAriaAcqua = reader.ReadElementString()
                If reader.Name = "c6" OrElse reader.Name = "cmbDescrizioneImpiantoMisto" Then cmbDescrizioneImpiantoMisto = Val(reader.ReadElementString())

                ' The old long name is "cmbFunzionamentoVentilatori", which differs from the
                ' property name.
                If reader.Name = "c7" OrElse reader.Name = "cmbFunzionamentoVentilatori" Then enumFunzionamentoVentilatori = Val(reader.ReadElementString())
                If reader.Name = "c8" OrElse reader.Name = "Eta_hru_eff" Then Eta_hru_eff = Val(reader.ReadElementString())
                If reader.Name = "c9" OrElse reader.Name = "qve_ext" Then qve_ext = Val(reader.ReadElementString())

                If reader.Name = "d1" OrElse reader.Name = "qve_sup" Then qve_sup = Val(reader.ReadElementString())
                If reader.Name = "d2" OrElse reader.Name = "boolPresenteSistemaControlloPortata" Then boolPresenteSistemaControlloPortata = reader.ReadElementString()

                If reader.Name = "d3" OrElse reader.Name = "cmbTipoSensore" Then cmbTipoSensore = Val(reader.ReadElementString())
                If reader.Name = "d4" OrElse reader.Name = "cmbTipoSensore2" Then cmbTipoSensore2 = Val(reader.ReadElementString())

                If reader.Name = "d5" OrElse reader.Name = "boolFlussoAria" Then boolFlussoAria = reader.ReadElementString()
                If reader.Name = "d6" OrElse reader.Name = "T_ImmissioneFlussoAria" Then T_ImmissioneFlussoAria = Val(reader.ReadElementString())

                ' Absence forces False, unlike the other fields, which keep their prior value.
                If reader.Name = "mch" Then mch = reader.ReadElementString("mch") Else mch = False
                ' The output block must come after mch and before the closing tag, mirroring the
                ' order in `WriteXml`.
                outVENT.ReadXml(reader)

                ' The end tag is consumed only if the reader has landed on it, so unread trailing
                ' content stops this from advancing.
                If reader.Name = "cvp" OrElse reader.Name = "clLocale_Ventilazione_PortataMeccanica" Then reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes elements in exactly the order that `ReadXml` tests them. Reordering either method
        ''' silently drops fields on load.
        ''' </summary>
        Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("cvp")
            ' `Str` always uses a period as the decimal separator, so files read back the same
            ' regardless of the machine's culture.
            writer.WriteElementString("c1", Str(cmbTipologiaVentilazione))
            ' Optional elements are written only when True or non-zero, which keeps the output
            ' short. Reading relies on the defaults for these fields.
            If boolFreeCooling Then writer.WriteElementString("c2", Str(boolFreeCooling))
            If qve_night <> 0 Then writer.WriteElementString("c3", Str(qve_night))
            writer.WriteElementString("c4", Str(cmbTipologiaDiffusore))
            If boolImpiantoMistoAriaAcqua Then writer.WriteElementString("c5", Str(boolImpiantoMistoAriaAcqua))
            writer.WriteElementString("c6", Str(cmbDescrizioneImpiantoMisto))
            writer.WriteElementString("c7", Str(enumFunzionamentoVentilatori))
            If Eta_hru_eff <> 0 Then writer.WriteElementString("c8", Str(Eta_hru_eff))
            If qve_ext <> 0 Then writer.WriteElementString("c9", Str(qve_ext))

            If qve_sup <> 0 Then writer.WriteElementString("d1", Str(qve_sup))
            If boolPresenteSistemaControlloPortata Then writer.WriteElementString("d2", Str(boolPresenteSistemaControlloPortata))

            writer.WriteElementString("d3", Str(cmbTipoSensore))
            writer.WriteElementString("d4", Str(cmbTipoSensore2))
            If boolFlussoAria Then writer.WriteElementString("d5", Str(boolFlussoAria))
            If T_ImmissioneFlussoAria <> 0 Then writer.WriteElementString("d6", Str(T_ImmissioneFlussoAria))

            ' Written only when True, matching the read side, where absence means False.
            If mch Then writer.WriteElementString("mch", mch)
            outVENT.WriteXml(writer)
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Passes the type of `outVENT` to the shared serializer's clone routine along with this
        ''' object.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(clLocale_OUTPUT_INV_Ventilazione_PortataMeccanica))
        End Function

    End Class

End Namespace
