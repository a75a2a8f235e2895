' Holds one building's heat-accounting data: its apartments, meters, regulation system,
' distributions and a long list of computed quantities and totals. It persists in two independent
' ways. The XmlSerializer attributes use short names (x1, i1, o1 and so on). The hand-written
' ReadXml/WriteXml pair uses long element names in a fixed order that both methods must share.
' Several helpers walk Appartamenti to produce sums, unique apartment names and a consistency
' warning, which is held in pWarning until the next isOK call. Two shared lookups turn the
' prospetto7 choice into a factor and a description, and Calcola hands the work to Distribuzioni.
Imports TERMOLOG.Archivi.Elementi
Imports System.Xml
Imports System.Xml.Serialization
Namespace Contabilizzazione
''' <summary>
''' The XmlRoot name is "Edifici", while ReadXml and WriteXml use an "Edificio" element, so the two
''' persistence paths produce different documents.
''' </summary>
<Serializable(), XmlRoot("Edifici")> Public Class Edificio
    Implements ICloneable


#Region "Proprietà Visuali"
    ''' <summary>
    ''' Stored in CondizioneEdificio. WriteXml saves it as its numeric value and ReadXml restores it
    ''' with CInt, so reordering these members changes how saved documents are read.
    ''' </summary>
    Enum E_FX
        Continua
        Saltuaria
        Spento
    End Enum

    ''' <summary>
    ''' WriteXml saves prospetto7 as a number and ReadXml casts that number back, so members must
    ''' keep their positions. Any new member also needs a case in GetFxInvTab and GetDescFxInvTab;
    ''' without one it gets 0 and "".
    ''' </summary>
    Enum E_PROSPETTO_7_2018
        DistribuzioneVerticale_Colonne_UnPiano_A
        DistribuzioneVerticale_Colonne_UnPiano_B
        DistribuzioneVerticale_Colonne_UnPiano_C
        DistribuzioneVerticale_Colonne_DuePiani_A
        DistribuzioneVerticale_Colonne_DuePiani_B
        DistribuzioneVerticale_Colonne_DuePiani_C
        DistribuzioneVerticale_Colonne_TrePiani_A
        DistribuzioneVerticale_Colonne_TrePiani_B
        DistribuzioneVerticale_Colonne_TrePiani_C
        DistribuzioneVerticale_Colonne_QuattroPianiEOltre_A
        DistribuzioneVerticale_Colonne_QuattroPianiEOltre_B
        DistribuzioneVerticale_Colonne_QuattroPianiEOltre_C
        DistribuzioneOrizzontaleCollettoriComplanariMonotubo
        ImpiantoSatellitiValvoleDueVie
        ImpiantoSatellitiValvoleTreVie
        ImpiantoSatellitiValvoleDueVieACSScambiatoriStessaRete
        ImpiantoSatellitiValvoleTreVieACSScambiatoriStessaRete
    End Enum

    ''' <summary>
    ''' The short attribute names (x1, x2 and so on) are what XmlSerializer writes and expects.
    ''' Renaming a property keeps old data readable, but changing an attribute name does not.
    ''' </summary>
    <XmlAttribute("x1")> Public Property GUID As String
    <XmlAttribute("x2")> Public Property Nome As String
    <XmlAttribute("x3")> Public Property Descrizione As String
    <XmlAttribute("x4")> Public Property Immagine As String
    <XmlElement("x5")> Public Property Città As TERMOLOG.Archivi.Edificio.Città
    <XmlAttribute("x6")> Public Property Chiusa As Boolean
    <XmlAttribute("x7")> Public Property Tag As String

    ''' <summary>
    ''' The constructor sets this to 0.2. ReadXml reads it from the "fd_cli" element.
    ''' </summary>
    <XmlAttribute("x8")> Property fd_cli As Double        'indice di flessibilità del distributore
    <XmlAttribute("x9")> Property Qh_id_cli As Double     'fabbisogno ideale di progetto
    ''' <summary>
    ''' Appartamenti is the collection that Ripartito, GetNomeNuovo, isOK, Millesimi,
    ''' MillesimiProprietà and CambiaGUID all walk. The constructor creates it so that none of them
    ''' meets Nothing on a new instance.
    ''' </summary>
    <XmlArray("x10"), XmlArrayItem("x")> _
    Public Property Appartamenti As Appartamenti

    ''' <summary>
    ''' These two have no Xml attribute, so XmlSerializer writes them as elements named after the
    ''' property. The manual path calls the first one "pod" and treats both as optional.
    ''' </summary>
    Public Property POD As String
    Public Property Espanso As Boolean

    ''' <summary>
    ''' The constructor creates every meter object, so ReadXml and WriteXml can call their
    ''' ReadXml/WriteXml without null checks.
    ''' </summary>
    <XmlElement("i1")> Public Property ContatoreDiCalore As Elementi.MarcaTipoModello
    <XmlElement("i2")> Public Property ContatoreC As LetturaContatoreCalore
    <XmlElement("i3")> Public Property ContatoreW As LetturaContatoreCalore
    <XmlElement("i4")> Public Property ContatoreH As LetturaContatoreCalore
    <XmlElement("i5")> Public Property ImpiantoTermoRegolazione As Termoregolazione


    <XmlArray("i6"), XmlArrayItem("i")> Public Property Distribuzioni As Distribuzioni

    ''' <summary>
    ''' Both persistence paths carry this group, through to Qxobb. ReadXml only restores it when the
    ''' "Qclidels" element is present.
    ''' </summary>
    <XmlAttribute("i7")> Public Property Qclidels As Double
    <XmlAttribute("i8")> Public Property Qclidils As Double
    <XmlAttribute("i9")> Public Property Qcledels As Double
    <XmlAttribute("i10")> Public Property Qcledils As Double
    <XmlAttribute("i11")> Public Property Qacsdels As Double
    <XmlAttribute("i12")> Public Property Qacsdils As Double
    <XmlAttribute("i13")> Public Property Qvedels As Double
    <XmlAttribute("i14")> Public Property Qvedils As Double
    <XmlAttribute("i15")> Public Property Qclisysout As Double
    <XmlAttribute("i16")> Public Property Qclesysout As Double
    <XmlAttribute("i17")> Public Property Qacssysout As Double
    <XmlAttribute("i18")> Public Property Qvesysout As Double


    ''' <summary>
    ''' isOK does not read these flags; it takes its own hoH, hoW and hoC arguments.
    ''' </summary>
    <XmlAttribute("i19")> Public Property HaContatoreH As Boolean
    <XmlAttribute("i20")> Public Property HaContatoreW As Boolean
    <XmlAttribute("i21")> Public Property HaContatoreC As Boolean
    <XmlAttribute("i22")> Public Property HaContatoreV As Boolean

    ''' <summary>
    ''' Defaults to QuattroPianiEOltre_B, which GetFxInvTab maps to 0.22.
    ''' </summary>
    <XmlAttribute("i23")> Public Property prospetto7 As E_PROSPETTO_7_2018
    <XmlAttribute("i24")> Public Property EdificioCadeNelProspetto7 As Boolean

    <XmlAttribute("i25")> Public Property QcliINV As Double
    <XmlAttribute("i26")> Public Property QcleINV As Double
    <XmlAttribute("i27")> Public Property QacsINV As Double
    <XmlAttribute("i28")> Public Property QveINV As Double
    <XmlAttribute("i29")> Public Property Qcliretels As Double
    <XmlAttribute("i30")> Public Property Qcleretels As Double
    <XmlAttribute("i31")> Public Property Qacsretels As Double
    <XmlAttribute("i32")> Public Property Qveretels As Double
    <XmlAttribute("i33")> Public Property Qclitot As Double
    <XmlAttribute("i34")> Public Property Qcletot As Double
    <XmlAttribute("i35")> Public Property Qacstot As Double
    <XmlAttribute("i36")> Public Property Qvetot As Double
    <XmlAttribute("i37")> Public Property Qclivol As Double
    <XmlAttribute("i38")> Public Property Qclevol As Double
    <XmlAttribute("i39")> Public Property Qacsvol As Double
    <XmlAttribute("i40")> Public Property Qvevol As Double
    ''' <summary>
    ''' In the manual XML these three are written and read under the names fxStarInv, fxInv and
    ''' fxUso, not under the property names.
    ''' </summary>
    <XmlAttribute("i41")> Public Property fHStarInv As Double
    <XmlAttribute("i42")> Public Property fHinv As Double
    <XmlAttribute("i43")> Public Property fHUso As Double
    <XmlAttribute("i44")> Public Property CondizioneEdificio As E_FX
    <XmlAttribute("i45")> Public Property QccCli As Double
    ''' <summary>
    ''' From QccCle onwards, only XmlSerializer carries the values of this section that ReadXml and
    ''' WriteXml never name (QccCle, Qccacs, the fW and fC factors, and the Qacsdis and Qcledis
    ''' groups). A round trip through the manual methods leaves them at their defaults.
    ''' </summary>
    <XmlAttribute("i46")> Public Property QccCle As Double
    <XmlAttribute("i47")> Public Property Qccacs As Double
    <XmlAttribute("i48")> Public Property QclidisIn As Double
    <XmlAttribute("i49")> Public Property Qclidisls As Double
    <XmlAttribute("i50")> Public Property Qclidisaggls As Double
    <XmlAttribute("i51")> Public Property qclisls As Double
    <XmlAttribute("i52")> Public Property qclidpls As Double
    <XmlAttribute("i53")> Public Property qclidcls As Double
    <XmlAttribute("i54")> Public Property Qxobb As Double
    <XmlAttribute("i55")> Public Property fWStarInv As Double
    <XmlAttribute("i56")> Public Property fWinv As Double
    <XmlAttribute("i57")> Public Property fWUso As Double
    <XmlAttribute("i58")> Public Property fCStarInv As Double
    <XmlAttribute("i59")> Public Property fCinv As Double
    <XmlAttribute("i60")> Public Property fCUso As Double
    <XmlAttribute("i61")> Public Property QacsdisIn As Double
    <XmlAttribute("i62")> Public Property Qacsdisls As Double
    <XmlAttribute("i63")> Public Property Qacsdisaggls As Double
    <XmlAttribute("i64")> Public Property qacssls As Double
    <XmlAttribute("i65")> Public Property qacsdpls As Double
    <XmlAttribute("i66")> Public Property qacsdcls As Double
    <XmlAttribute("i67")> Public Property QcledisIn As Double
    <XmlAttribute("i68")> Public Property Qcledisls As Double
    <XmlAttribute("i69")> Public Property Qcledisaggls As Double
    <XmlAttribute("i70")> Public Property qclesls As Double
    <XmlAttribute("i71")> Public Property qcledpls As Double
    <XmlAttribute("i72")> Public Property qcledcls As Double
    <XmlAttribute("i73")> Public Property Pd_cli As Double


    ''' <summary>
    ''' The _teorico values are also carried only by the XmlSerializer attributes.
    ''' </summary>
    <XmlAttribute("i74")> Public Property QclidisIn_teorico As Double
    <XmlAttribute("i75")> Public Property Qclidisls_teorico As Double
    <XmlAttribute("i76")> Public Property QcliTot_teorico As Double
    <XmlAttribute("i77")> Public Property QcledisIn_teorico As Double
    <XmlAttribute("i78")> Public Property Qcledisls_teorico As Double
    <XmlAttribute("i79")> Public Property QcleTot_teorico As Double
    <XmlAttribute("i80")> Public Property QacsdisIn_teorico As Double
    <XmlAttribute("i81")> Public Property Qacsdisls_teorico As Double
    <XmlAttribute("i82")> Public Property QacsTot_teorico As Double

    ''' <summary>
    ''' The constructor sets this to True. ReadXml overwrites it from the "CalcoloSemplificato"
    ''' element.
    ''' </summary>
    <XmlAttribute("o1")> Public Property CalcoloSemplificato As Boolean

    ''' <summary>
    ''' XmlIgnore keeps Risultati out of the serialized form, and the manual methods skip it too. A
    ''' freshly built instance starts with an empty RisultatiTermoregolazione from the constructor.
    ''' </summary>
    <XmlIgnore> Public Property Risultati As RisultatiTermoregolazione


    ''' <summary>
    ''' The MillTot and TotCostoInv totals exist only in the XmlSerializer form.
    ''' </summary>
    <XmlAttribute("o2")> Public property MillTotH As Double
    <XmlAttribute("o3")> Public property MillTotW As Double
    <XmlAttribute("o4")> Public property MillTotC As Double
    <XmlAttribute("o5")> Public property MillTotV As Double
    <XmlAttribute("o6")> Public property TotCostoInvH As Double
    <XmlAttribute("o7")> Public property TotCostoInvW As Double
    <XmlAttribute("o8")> Public property TotCostoInvC As Double
    <XmlAttribute("o9")> Public property TotCostoInvV As Double


    ''' <summary>
    ''' These are public fields, not properties. XmlSerializer still writes them as attributes o10
    ''' to o25, but the manual XML path ignores them.
    ''' </summary>
    <XmlAttribute("o10")> Public Tot_Sui_CLI As Double
    <XmlAttribute("o11")> Public Tot_Sui_ACS As Double
    <XmlAttribute("o12")> Public Tot_Sui_Cle As Double
    <XmlAttribute("o13")> Public Tot_Sui_Ve As Double
    <XmlAttribute("o14")> Public Tot_Sp_CLI As Double
    <XmlAttribute("o15")> Public Tot_Sp_ACS As Double
    <XmlAttribute("o16")> Public Tot_Sp_Cle As Double
    <XmlAttribute("o17")> Public Tot_Sp_Ve As Double
    <XmlAttribute("o18")> Public Tot_Suc_CLI As Double
    <XmlAttribute("o19")> Public Tot_Suc_ACS As Double
    <XmlAttribute("o20")> Public Tot_Suc_Cle As Double
    <XmlAttribute("o21")> Public Tot_Suc_Ve As Double
    <XmlAttribute("o22")> Public Tot_Q_ui_cli As Double
    <XmlAttribute("o23")> Public Tot_Q_ui_acs As Double
    <XmlAttribute("o24")> Public Tot_Q_ui_cle As Double
    <XmlAttribute("o25")> Public Tot_Q_ui_ve As Double


    ''' <summary>
    ''' Returns Nome unchanged, so the displayed text follows any rename immediately.
    ''' </summary>
    Public ReadOnly Property Text As String
        Get
            Return Nome
        End Get
    End Property

    ''' <summary>
    ''' Stops at the first apartment whose TipoContabilizzazioneH is RIPARTITORI and returns True.
    ''' With no apartments, or none of that type, it returns False.
    ''' </summary>
    Public ReadOnly Property Ripartito As Boolean
        Get
            For Each item In Appartamenti
                If item.TipoContabilizzazioneH = Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI Then Return True
            Next

            Return False
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Every child object is created here, because ReadXml, WriteXml and the aggregate helpers call
    ''' into them without checking for Nothing. Each new instance also gets a fresh GUID.
    ''' </summary>
    Sub New()
        GUID = System.Guid.NewGuid.ToString
        ContatoreDiCalore = New TERMOLOG.Archivi.Elementi.MarcaTipoModello
        Nome = "Nuovo edificio"
        Appartamenti = New Appartamenti
        ImpiantoTermoRegolazione = New Termoregolazione
        ContatoreH = New LetturaContatoreCalore
        ContatoreW = New LetturaContatoreCalore
        ContatoreC = New LetturaContatoreCalore
        Distribuzioni = New Distribuzioni
        Città = New TERMOLOG.Archivi.Edificio.Città
        POD = ""
        Qh_id_cli = 0.0
        fd_cli = 0.2
        Pd_cli = 0.0
        CalcoloSemplificato = True

        EdificioCadeNelProspetto7 = True
        prospetto7 = E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_QuattroPianiEOltre_B

        Risultati = New RisultatiTermoregolazione
    End Sub


    ''' <summary>
    ''' Only acts when the reader is on an "Edificio" element; otherwise nothing is consumed. Each
    ''' ReadElementString(name) needs that name to be the current element, so the read order must
    ''' match WriteXml exactly. Because of On Error Resume Next, a step that fails is skipped and
    ''' the value keeps its constructor default. The reader then carries on from wherever it
    ''' stopped.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        If (reader.Name = "Edificio") Then
            reader.ReadStartElement("Edificio")


            Nome = reader.ReadElementString("Nome")
            GUID = reader.ReadElementString("GUID")
            Immagine = reader.ReadElementString("Immagine")

            ' WriteXml stores numbers with Str, which always uses "." and puts a leading space
            ' before positive values. Val ignores that space and parses "." regardless of culture.
            ' For example, Str(0.2) gives " .2" and Val(" .2") gives back 0.2. Text Val cannot
            ' parse gives 0.
            Qh_id_cli = Val(reader.ReadElementString("Qh_id_cli"))
            fd_cli = Val(reader.ReadElementString("fd_cli"))
            Pd_cli = Val(reader.ReadElementString("Pd_cli"))

            ' The element holds "True" or "False", as written from the Boolean in WriteXml. The
            ' string converts back implicitly.
            CalcoloSemplificato = reader.ReadElementString("CalcoloSemplificato")


            ' The whole numeric block is optional. A document without "Qclidels" here goes
            ' straight to Appartamenti, and every value in the block keeps its constructor
            ' default.
            If reader.Name = "Qclidels" Then
                Qclidels = Val(reader.ReadElementString("Qclidels"))
                Qclidils = Val(reader.ReadElementString("Qclidils"))
                Qcledels = Val(reader.ReadElementString("Qcledels"))
                Qcledils = Val(reader.ReadElementString("Qcledils"))
                Qacsdels = Val(reader.ReadElementString("Qacsdels"))
                Qacsdils = Val(reader.ReadElementString("Qacsdils"))
                Qvedels = Val(reader.ReadElementString("Qvedels"))
                Qvedils = Val(reader.ReadElementString("Qvedils"))
                Qclisysout = Val(reader.ReadElementString("Qclisysout"))
                Qclesysout = Val(reader.ReadElementString("Qclesysout"))
                Qacssysout = Val(reader.ReadElementString("Qacssysout"))
                Qvesysout = Val(reader.ReadElementString("Qvesysout"))
                HaContatoreH = reader.ReadElementString("HaContatoreH")
                HaContatoreW = reader.ReadElementString("HaContatoreW")
                HaContatoreC = reader.ReadElementString("HaContatoreC")
                HaContatoreV = reader.ReadElementString("HaContatoreV")
                ' WriteXml writes the enum as its numeric value, so CInt brings it back. A number
                ' outside the enum is still stored, and GetFxInvTab then returns 0 for it.
                prospetto7 = (CInt(reader.ReadElementString("prospetto7")))

                EdificioCadeNelProspetto7 = reader.ReadElementString("EdificioCadeNelProspetto7")

                QcliINV = Val(reader.ReadElementString("QcliINV"))
                QcleINV = Val(reader.ReadElementString("QcleINV"))
                QacsINV = Val(reader.ReadElementString("QacsINV"))
                QveINV = Val(reader.ReadElementString("QveINV"))
                Qcliretels = Val(reader.ReadElementString("Qcliretels"))
                Qcleretels = Val(reader.ReadElementString("Qcleretels"))
                Qacsretels = Val(reader.ReadElementString("Qacsretels"))
                Qveretels = Val(reader.ReadElementString("Qveretels"))
                Qclitot = Val(reader.ReadElementString("Qclitot"))
                Qcletot = Val(reader.ReadElementString("Qcletot"))
                Qacstot = Val(reader.ReadElementString("Qacstot"))
                Qvetot = Val(reader.ReadElementString("Qvetot"))
                Qclivol = Val(reader.ReadElementString("Qclivol"))
                Qclevol = Val(reader.ReadElementString("Qclevol"))
                Qacsvol = Val(reader.ReadElementString("Qacsvol"))
                Qvevol = Val(reader.ReadElementString("Qvevol"))
                fHStarInv = Val(reader.ReadElementString("fxStarInv"))
                fHinv = Val(reader.ReadElementString("fxInv"))
                fHUso = Val(reader.ReadElementString("fxUso"))
                ' CondizioneEdificio makes the same numeric round trip as prospetto7.
                CondizioneEdificio = (CInt(reader.ReadElementString("CondizioneEdificio")))
                QccCli = Val(reader.ReadElementString("QccCli"))
                QclidisIn = Val(reader.ReadElementString("QclidisIn"))
                Qclidisls = Val(reader.ReadElementString("Qclidisls"))
                Qclidisaggls = Val(reader.ReadElementString("Qclidisaggls"))
                qclisls = Val(reader.ReadElementString("qclisls"))
                qclidpls = Val(reader.ReadElementString("qclidpls"))
                qclidcls = Val(reader.ReadElementString("qclidcls"))
                Qxobb = Val(reader.ReadElementString("Qxobb"))
                ' "pod" is optional. When it is missing, POD is reset to an empty string instead
                ' of keeping an earlier value.
                If (reader.Name = "pod") Then
                    POD = reader.ReadElementString()
                Else
                    POD = ""
                End If
            End If

          
            ' Each child reads its own subtree in the same order WriteXml writes it. A child that
            ' consumes too much or too little leaves the following reads out of step.
            Appartamenti.ReadXml(reader)

            ContatoreDiCalore.ReadXml(reader)


            ImpiantoTermoRegolazione.ReadXml(reader)

            ContatoreH.ReadXml(reader)
            ContatoreW.ReadXml(reader)
            ContatoreC.ReadXml(reader)

            Città.ReadXml(reader)
            Distribuzioni.ReadXml(reader)

            ' WriteXml always writes "Chiusa", but "Descrizione" and "Espanso" only when they are
            ' non-empty or True. When either is missing, it falls back to "" or False.
            If (reader.Name = "Chiusa") Then
                Chiusa = reader.ReadElementString("Chiusa")
            End If
            If (reader.Name = "Descrizione") Then
                Descrizione = reader.ReadElementString("Descrizione")
            Else
                Descrizione = ""
            End If
            If (reader.Name = "Espanso") Then
                Espanso = reader.ReadElementString("Espanso")
            Else
                Espanso = False
            End If

            ' Closes the "Edificio" element. If an earlier read left the reader misplaced, On
            ' Error Resume Next swallows any failure here as well.
            reader.ReadEndElement()
        End If


    End Sub

    ''' <summary>
    ''' Mirrors ReadXml step for step; any element added here must be read at the same point there.
    ''' Errors are skipped, so a failing child write leaves its output incomplete while the rest is
    ''' still written.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("Edificio")

        writer.WriteElementString("Nome", Nome)
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("Immagine", Immagine)

        ' Str produces culture-invariant text with "." as the decimal separator, which Val in
        ' ReadXml expects.
        writer.WriteElementString("Qh_id_cli", Str(Qh_id_cli))
        writer.WriteElementString("fd_cli", Str(fd_cli))
        writer.WriteElementString("Pd_cli", Str(Pd_cli))

        ' Booleans are written as "True" or "False" through implicit conversion to String.
        writer.WriteElementString("CalcoloSemplificato", CalcoloSemplificato)

        writer.WriteElementString("Qclidels", Str(Qclidels))
        writer.WriteElementString("Qclidils", Str(Qclidils))
        writer.WriteElementString("Qcledels", Str(Qcledels))
        writer.WriteElementString("Qcledils", Str(Qcledils))
        writer.WriteElementString("Qacsdels", Str(Qacsdels))
        writer.WriteElementString("Qacsdils", Str(Qacsdils))
        writer.WriteElementString("Qvedels", Str(Qvedels))
        writer.WriteElementString("Qvedils", Str(Qvedils))
        writer.WriteElementString("Qclisysout", Str(Qclisysout))
        writer.WriteElementString("Qclesysout", Str(Qclesysout))
        writer.WriteElementString("Qacssysout", Str(Qacssysout))
        writer.WriteElementString("Qvesysout", Str(Qvesysout))
        writer.WriteElementString("HaContatoreH", HaContatoreH)
        writer.WriteElementString("HaContatoreW", HaContatoreW)
        writer.WriteElementString("HaContatoreC", HaContatoreC)
        writer.WriteElementString("HaContatoreV", HaContatoreV)
        ' Enum values are written as their numbers, to match the CInt conversions in ReadXml.
        writer.WriteElementString("prospetto7", prospetto7)
        writer.WriteElementString("EdificioCadeNelProspetto7", EdificioCadeNelProspetto7)

        writer.WriteElementString("QcliINV", Str(QcliINV))
        writer.WriteElementString("QcleINV", Str(QcleINV))
        writer.WriteElementString("QacsINV", Str(QacsINV))
        writer.WriteElementString("QveINV", Str(QveINV))
        writer.WriteElementString("Qcliretels", Str(Qcliretels))
        writer.WriteElementString("Qcleretels", Str(Qcleretels))
        writer.WriteElementString("Qacsretels", Str(Qacsretels))

        writer.WriteElementString("Qveretels", Str(Qveretels))
        writer.WriteElementString("Qclitot", Str(Qclitot))
        writer.WriteElementString("Qcletot", Str(Qcletot))
        writer.WriteElementString("Qacstot", Str(Qacstot))
        writer.WriteElementString("Qvetot", Str(Qvetot))
        writer.WriteElementString("Qclivol", Str(Qclivol))
        writer.WriteElementString("Qclevol", Str(Qclevol))
        writer.WriteElementString("Qacsvol", Str(Qacsvol))
        writer.WriteElementString("Qvevol", Str(Qvevol))
        ' Written as fxStarInv, fxInv and fxUso, the names ReadXml looks for.
        writer.WriteElementString("fxStarInv", Str(fHStarInv))
        writer.WriteElementString("fxInv", Str(fHinv))
        writer.WriteElementString("fxUso", Str(fHUso))
        writer.WriteElementString("CondizioneEdificio", CondizioneEdificio)
        writer.WriteElementString("QccCli", Str(QccCli))
        writer.WriteElementString("QclidisIn", Str(QclidisIn))
        writer.WriteElementString("Qclidisls", Str(Qclidisls))
        writer.WriteElementString("Qclidisaggls", Str(Qclidisaggls))
        writer.WriteElementString("qclisls", Str(qclisls))
        writer.WriteElementString("qclidpls", Str(qclidpls))
        writer.WriteElementString("qclidcls", Str(qclidcls))
        writer.WriteElementString("Qxobb", Str(Qxobb))
        ' "pod" is always written, even when POD is empty, so ReadXml finds it right after Qxobb.
        writer.WriteElementString("pod", POD)
           
        Appartamenti.WriteXml(writer)


        ContatoreDiCalore.WriteXml(writer)

        ImpiantoTermoRegolazione.WriteXml(writer)
        ContatoreH.WriteXml(writer)
        ContatoreW.WriteXml(writer)
        ContatoreC.WriteXml(writer)

        Città.WriteXml(writer)
        Distribuzioni.WriteXml(writer)
        writer.WriteElementString("Chiusa", Chiusa)
        ' A Nothing Descrizione also compares equal to "" here, so it is omitted as well. ReadXml
        ' then restores it as "".
        If (Descrizione <> "") Then
            writer.WriteElementString("Descrizione", Descrizione)
        End If
        If (Espanso = True) Then
            writer.WriteElementString("Espanso", Espanso)
        End If

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Builds "&lt;prefisso&gt; X" names and returns the first one that no apartment already uses.
    ''' An empty prefisso falls back to "Appartamento". The comparison is an exact match on Nome,
    ''' and every change of candidate restarts the scan, so the result is unique among the current
    ''' apartments. The scan ends because the apartments are finite and each restart moves to a new
    ''' candidate.
    ''' </summary>
    Public Function GetNomeNuovo(prefisso As String) As String
        Dim i As Integer
        Dim index As Integer
        Dim index2 As Integer
        Dim prefix As String
        Dim formatoNome As String

        If prefisso <> "" Then
            formatoNome = prefisso + " {0}"
        Else
            formatoNome = "Appartamento {0}"
        End If

        index = 1
        index2 = 1
        prefix = ""


        ' The first candidate uses Chr(65), "A". For example, with prefisso "Scala", the sequence
        ' starts at "Scala A".
        GetNomeNuovo = String.Format(formatoNome, Chr(64 + index))
        While i <= Me.Appartamenti.Count - 1
            If Me.Appartamenti(i).Nome = GetNomeNuovo Then
                index = index + 1
                ' The single letter runs from A (index 1) to Y (index 25). On the next match,
                ' index wraps to 1 and prefix takes Chr(64 + index2). So after "Y" comes "AA",
                ' then "AB" and so on to "AY", then "BA".
                If index > 25 Then
                    index = 1
                    prefix = Chr(64 + index2)
                    index2 = index2 + 1
                End If

                GetNomeNuovo = String.Format(formatoNome, prefix + Chr(64 + index))
                ' The scan starts again from the first apartment because the new candidate may
                ' match one already passed.
                i = 0
            Else
                i = i + 1
            End If
        End While
    End Function

    ''' <summary>
    ''' Holds the text from the last isOK call. Warning reads it, so Warning is only meaningful
    ''' after isOK has run.
    ''' </summary>
    Dim pWarning As New System.Text.StringBuilder
    ''' <summary>
    ''' Adds up, per service, the absolute difference between each apartment's Q_ui_ and Qh_ui_
    ''' values. When a service's flag is set and its total is greater than 0 but below 0.01, a
    ''' warning line is appended. For example, differences of 0.004 and 0.003 give 0.007, which
    ''' triggers the heating line when hoH is True. A total of exactly 0, or of 0.01 or more, adds
    ''' nothing. The result is True only when no line was appended.
    ''' </summary>
    Public Function isOK(hoH As Boolean, hoW As Boolean, hoC As Boolean) As Boolean
        'Verifico se i fabbisogni ripartiti sono uguali alla procedura semplificata
        On Error Resume Next
        ' Cleared first, so warnings from an earlier call never carry over.
        pWarning.Clear()
        Dim fabbisogniLordiH, fabbisogniLordiW, fabbisogniLordiC, fabbisogniLordiV As Double
        For Each app In Appartamenti
            fabbisogniLordiH += Math.Abs(app.Q_ui_cli - app.Qh_ui_cli)
            fabbisogniLordiW += Math.Abs(app.Q_ui_acs - app.Qh_ui_acs)
            fabbisogniLordiC += Math.Abs(app.Q_ui_cle - app.Qh_ui_cle)
            fabbisogniLordiV += Math.Abs(app.Q_ui_ve - app.Qh_ui_ve)
        Next

        If hoH AndAlso (fabbisogniLordiH > 0 AndAlso (Math.Abs(fabbisogniLordiH) < 0.01)) Then
            pWarning.Append("Riscaldamento: i fabbisogni qui sopra <b>sono uguali</b> ai fabbisogni per i millesimi.<br />")
        End If

        If hoW AndAlso (fabbisogniLordiW > 0 AndAlso (Math.Abs(fabbisogniLordiW) < 0.01)) Then
            pWarning.Append("Acqua calda sanitaria: i fabbisogni qui sopra <b>sono uguali</b> ai fabbisogni per i millesimi.<br />")
        End If

        If hoC AndAlso (fabbisogniLordiC > 0 AndAlso (Math.Abs(fabbisogniLordiC) < 0.01)) Then
            pWarning.Append("raffrescamento: i fabbisogni qui sopra <b>sono uguali</b> ai fabbisogni per i millesimi.")
        End If

        Return pWarning.ToString = ""
    End Function

    Public ReadOnly Property Warning As String
        Get
            Return pWarning.ToString
        End Get
    End Property

    ''' <summary>
    ''' The outputs are reset to 0 and then filled with the sums of the apartments' Mill_cli,
    ''' Mill_acs, Mill_cle and Mill_ve. The parameter order is h, c, w, v, so a caller passes the
    ''' cooling total before the hot-water total. With no apartments, all four stay 0.
    ''' </summary>
    Public Sub Millesimi(ByRef h As Double, ByRef c As Double, ByRef w As Double, ByRef v As Double)

        h = 0
        w = 0
        c = 0
        v = 0
        For Each app In Appartamenti
            h += app.Mill_cli
            w += app.Mill_acs
            c += app.Mill_cle
            v += app.Mill_ve
        Next

    End Sub

    ''' <summary>
    ''' Sums each apartment's Millesimi and returns 0 when there are none.
    ''' </summary>
    Function MillesimiProprietà() As Double
        Dim t As Double
        For Each app In Appartamenti
            t += app.Millesimi
        Next
        Return t
    End Function

    '------------------

    Shared Function GetFxInvTab(valoreprospetto7 As E_PROSPETTO_7_2018) As Double
        ' A fixed factor for each prospetto7 member, for example 0.22 for the default
        ' QuattroPianiEOltre_B. Any value outside the enum, such as an out-of-range number read by
        ' ReadXml, falls to Case Else and gives 0.
        Select Case valoreprospetto7
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_UnPiano_A : Return 0.23
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_UnPiano_B : Return 0.25
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_UnPiano_C : Return 0.3
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_DuePiani_A : Return 0.22
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_DuePiani_B : Return 0.24
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_DuePiani_C : Return 0.28
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_TrePiani_A : Return 0.21
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_TrePiani_B : Return 0.23
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_TrePiani_C : Return 0.265
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_QuattroPianiEOltre_A : Return 0.2
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_QuattroPianiEOltre_B : Return 0.22
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_QuattroPianiEOltre_C : Return 0.25
            Case E_PROSPETTO_7_2018.DistribuzioneOrizzontaleCollettoriComplanariMonotubo : Return 0.1
            Case E_PROSPETTO_7_2018.ImpiantoSatellitiValvoleDueVie : Return 0.1
            Case E_PROSPETTO_7_2018.ImpiantoSatellitiValvoleTreVie : Return 0.25
            Case E_PROSPETTO_7_2018.ImpiantoSatellitiValvoleDueVieACSScambiatoriStessaRete : Return 0.35
            Case E_PROSPETTO_7_2018.ImpiantoSatellitiValvoleTreVieACSScambiatoriStessaRete : Return 0.5
            Case Else : Return 0
        End Select
    End Function


    Shared Function GetDescFxInvTab(valoreprospetto7 As E_PROSPETTO_7_2018) As String
        ' Runs parallel to GetFxInvTab, case for case, so the two must be extended together.
        ' Values outside the enum give an empty string.
        Select Case valoreprospetto7
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_UnPiano_A : Return "Distribuzione verticale a colonne, Edificio un piano, ben isolato"
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_UnPiano_B : Return "Distribuzione verticale a colonne, Edificio un piano, mediamente isolato"
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_UnPiano_C : Return "Distribuzione verticale a colonne, Edificio un piano, isolamento inesistente"
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_DuePiani_A : Return "Distribuzione verticale a colonne, Edificio a due piani, ben isolato"
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_DuePiani_B : Return "Distribuzione verticale a colonne, Edificio a due piani, mediamente isolato"
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_DuePiani_C : Return "Distribuzione verticale a colonne, Edificio a due piani, isolamento inesistente"
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_TrePiani_A : Return "Distribuzione verticale a colonne, Edificio a tre piani, ben isolato"
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_TrePiani_B : Return "Distribuzione verticale a colonne, Edificio a tre piani, mediamente isolato"
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_TrePiani_C : Return "Distribuzione verticale a colonne, Edificio a tre piani, isolamento inesistente"
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_QuattroPianiEOltre_A : Return "Distribuzione verticale a colonne, Edificio a quattro piani e oltre, ben isolato"
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_QuattroPianiEOltre_B : Return "Distribuzione verticale a colonne, Edificio a quattro piani e oltre, mediamente isolato"
            Case E_PROSPETTO_7_2018.DistribuzioneVerticale_Colonne_QuattroPianiEOltre_C : Return "Distribuzione verticale a colonne, Edificio a quattro piani e oltre, isolamento inesistente"
            Case E_PROSPETTO_7_2018.DistribuzioneOrizzontaleCollettoriComplanariMonotubo : Return "Distribuzione orizzontale con collettori complanari o monotubo"
            Case E_PROSPETTO_7_2018.ImpiantoSatellitiValvoleDueVie : Return "Satelliti di utente, valvole a due vie modulanti, ΔT elevato"
            Case E_PROSPETTO_7_2018.ImpiantoSatellitiValvoleTreVie : Return "Satelliti di utente, valvole a tre vie modulanti, regolazione On-off"
            Case E_PROSPETTO_7_2018.ImpiantoSatellitiValvoleDueVieACSScambiatoriStessaRete : Return "Satelliti di utente, valvole a due vie modulanti, ΔT elevato, ACS con scambiatori"
            Case E_PROSPETTO_7_2018.ImpiantoSatellitiValvoleTreVieACSScambiatoriStessaRete : Return "Satelliti di utente, valvole a tre vie modulanti, ΔT elevato, ACS con scambiatori"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' The copy comes from RensaTra's serializer, given the type Edificio. Clone does not change
    ''' GUID; CambiaGUID gives the building and each apartment new identifiers.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(Edificio))
    End Function

    ''' <summary>
    ''' Replaces the building's GUID and then has each apartment replace its own. With On Error
    ''' Resume Next, a failing apartment is skipped and the loop goes on to the next.
    ''' </summary>
    Sub CambiaGUID()
        On Error Resume Next
        GUID = System.Guid.NewGuid.ToString
        For index1 = 0 To Appartamenti.Count - 1
            Appartamenti(index1).CambiaGUID()

        Next

    End Sub

    ''' <summary>
    ''' Passes TMandata and deltaT unchanged to Distribuzioni.Calcola. None of the building's own
    ''' quantities are recomputed here.
    ''' </summary>
    Sub Calcola(TMandata As Double, deltaT As Double)
        'calcola le distribuzioni il sui e il sup
        Distribuzioni.Calcola(TMandata, deltaT)
    End Sub
End Class
End Namespace
