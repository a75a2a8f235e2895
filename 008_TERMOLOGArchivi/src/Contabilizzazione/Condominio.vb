' Holds one heating-accounting record for a set of buildings: identity and metadata, the list of
' buildings, the chosen meter and valve models, the hydraulic and regulation parameters, print
' settings and the selected standard. The parameterless constructor fills every field and creates
' every nested object. ReadXml and WriteXml persist all of it as one "Condominio" element and hand
' nested objects the same reader or writer in a fixed sequence, so both methods must keep the same
' order. The lookup helpers walk Edifici and each building's Appartamenti to find units, POD codes
' and names, or to sum Millesimi.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Radiatore
Namespace Contabilizzazione

    <Serializable()>
    Partial Public Class Condominio
        Implements IXmlSerializable
        Implements ICloneable

        ''' <summary>
        ''' Backing fields for the public properties. The constructor fills each of them except
        ''' pConfigurazioneCondominio and pDizionarioRadiatori, and ReadXml overwrites them in
        ''' place.
        ''' </summary>
        Private pNome As String
        Private pNote As String
        Private pCitta As Città
        Private pCodiceFiscale As String
        Private pDescrizione As String
        Private pImmagine As String
        Private pGUID As String
        ''' <summary>
        ''' Both contacts are created in the constructor because ReadXml calls their own ReadXml
        ''' directly, without checking for Nothing, and expects them to consume their part of the
        ''' stream.
        ''' </summary>
        Private pAmministratore As Elementi.clAnagrafica
        Private pResponsabileImpianti As Elementi.clAnagrafica
        Private pEdifici As Edifici
        ''' <summary>
        ''' Written as its numeric value through implicit conversion and read back with CInt. The
        ''' same holds for pConfigurazioneCondominio.
        ''' </summary>
        Private pSistemaContabilizzazione As E_SISTEMA_CONTABILIZZAZIONE
        Private pContatoriCaloreDiretti As Elementi.MarcaTipoModello
        Private pRipartitori As Elementi.MarcaTipoModello
        Private pTestinaTermostatica As Elementi.MarcaTipoModello
        Private pContatoreCaloreDiCentrale As Elementi.MarcaTipoModello
        Private pConfigurazioneCondominio As E_CONFIGURAZIONE_CONDOMINIO
        Private pPompaUnica As Boolean
        Private pContabilizzazione As ParametriContabilizzazione
        Private pImpiantoTermoRegolazione As Termoregolazione

        ''' <summary>
        ''' Record metadata. The constructor sets it at creation time and ReadXml replaces it with
        ''' the stored values when the elements are present.
        ''' </summary>
        Private pVersioneTERMOLOG As String
        Private pDataModifica As Date
        Private pDataCreazione As Date
        Private pAutore As String
        Private pAppartamentiTuttiUguali As Boolean

        Private pDeltaT As Double
        Private pTmandata As Double
        Private pDizionarioRadiatori As Dictionary(Of String, String)

        ''' <summary>
        ''' Initialized at declaration rather than in the constructor, so the problem collector
        ''' exists even before the constructor body runs. It is not part of the XML.
        ''' </summary>
        Private pErrori As New TERMOLOG.Strumenti.clGestioneProblematicheCalcolo

        ''' <summary>
        ''' Numeric parameters. They get fixed defaults in the constructor and are persisted with
        ''' Str and read with Val, so they round-trip regardless of the culture's decimal separator.
        ''' </summary>
        Private pCsiRad As Double
        Private pCsiTuboCol As Double
        Private pCsiTuboDistr As Double
        Private pDeltaPDisp As Double
        Private pHMaxRumore As Double
        Private pKvGeneratore As Double
        Private pKvContatore As Double
        Private pKvAltro As Double
        Private pRisultati As RisultatiTermoregolazione

        ''' <summary>
        ''' Print settings are kept as opaque strings. They are written and read verbatim, so their
        ''' format is defined only by the code that consumes them.
        ''' </summary>
        Private pStampaPreventivo As String
        Private pStampaConsuntivo As String
        Private pStampaCondominio As String
        ''' <summary>
        ''' A Boolean view over Normativa. Reading it returns True only for UNI_10200_2018, and
        ''' assigning False always selects UNI_10200_2015, so any other Normativa value reads as
        ''' False.
        ''' </summary>
        Public Property NuovaNorma As Boolean
            Get
                Return Normativa = E_NORMATIVA.UNI_10200_2018
            End Get
            Set(value As Boolean)
                If value Then
                    Normativa = E_NORMATIVA.UNI_10200_2018
                Else
                    Normativa = E_NORMATIVA.UNI_10200_2015
                End If
            End Set
        End Property
        ''' <summary>
        ''' Persisted as the "Norma" element. New objects default to UNI_10200_2018, but ReadXml
        ''' falls back to UNI_10200_2015 when "Norma" is absent.
        ''' </summary>
        Public Property Normativa As E_NORMATIVA
        ''' <summary>
        ''' Stored under the element name "Importazione", not under its own name. Only the
        ''' "Importazione" property below uses the short element "imp".
        ''' </summary>
        Public Property ImportazioneStep1 As String
        ''' <summary>
        ''' Read only when an "ImportazioneStep2" element is present. Otherwise it keeps whatever
        ''' value it already had.
        ''' </summary>
        Public Property ImportazioneStep2 As String
        Public Property RisultatiCaldaia As RisultatiTermoregolazione
        Public Property RisultatiContatore As RisultatiTermoregolazione
        'NUOVE STAMPE
        Public Property StampaPreventivo As String
            Get
                Return pStampaPreventivo
            End Get
            Set(value As String)
                pStampaPreventivo = value
            End Set
        End Property

        Public Property StampaConsuntivo As String
            Get
                Return pStampaConsuntivo
            End Get
            Set(value As String)
                pStampaConsuntivo = value
            End Set
        End Property

        Public Property StampaCondominio As String
            Get
                Return pStampaCondominio
            End Get
            Set(value As String)
                pStampaCondominio = value
            End Set
        End Property

        Public Property Risultati As RisultatiTermoregolazione
            Get
                Return pRisultati
            End Get
            Set(value As RisultatiTermoregolazione)
                pRisultati = value
            End Set
        End Property

        Public Property HMaxRumore As Double
            Get
                Return pHMaxRumore
            End Get
            Set(value As Double)
                pHMaxRumore = value
            End Set
        End Property

        Public Property KvGeneratore As Double
            Get
                Return pKvGeneratore
            End Get
            Set(value As Double)
                pKvGeneratore = value
            End Set
        End Property

        Public Property KvContatore As Double
            Get
                Return pKvContatore
            End Get
            Set(value As Double)
                pKvContatore = value
            End Set
        End Property

        Public Property KvAltro As Double
            Get
                Return pKvAltro
            End Get
            Set(value As Double)
                pKvAltro = value
            End Set
        End Property

        Public Property Errori As clGestioneProblematicheCalcolo
            Get
                Return pErrori
            End Get
            Set(value As clGestioneProblematicheCalcolo)
                pErrori = value
            End Set
        End Property

        Public Property TMandata As Double
            Get
                Return pTmandata
            End Get
            Set(value As Double)
                pTmandata = value
            End Set
        End Property


        Public Property DeltaPDisp As Double
            Get
                Return pDeltaPDisp
            End Get
            Set(value As Double)
                pDeltaPDisp = value
            End Set
        End Property

        ''' <summary>
        ''' Persisted under the element "CsiRad".
        ''' </summary>
        Public Property CsiRadiatore As Double
            Get
                Return pCsiRad
            End Get
            Set(value As Double)
                pCsiRad = value
            End Set
        End Property

        ''' <summary>
        ''' Backed by pCsiTuboCol and persisted as "CsiTubo". The separate distribution value goes
        ''' to "CsiTuboDistr".
        ''' </summary>
        Public Property CsiTubo As Double
            Get
                Return pCsiTuboCol
            End Get
            Set(value As Double)
                pCsiTuboCol = value
            End Set
        End Property

        Public Property CsiTuboDistribuzione As Double
            Get
                Return pCsiTuboDistr
            End Get
            Set(value As Double)
                pCsiTuboDistr = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the field's own reference, so callers can change the dictionary's contents even
        ''' though the property cannot be reassigned. It is not written to XML.
        ''' </summary>
        Public ReadOnly Property DizionarioRadiatori As Dictionary(Of String, String)
            Get
                Return pDizionarioRadiatori
            End Get

        End Property

        Public Property DeltaT As Double
            Get
                Return pDeltaT
            End Get
            Set(value As Double)
                pDeltaT = value
            End Set
        End Property


        Public Property ResponsabileImpianti As Elementi.clAnagrafica
            Get
                Return pResponsabileImpianti
            End Get
            Set(value As Elementi.clAnagrafica)
                pResponsabileImpianti = value
            End Set
        End Property

        Public Property Amministratore As Elementi.clAnagrafica
            Get
                Return pAmministratore
            End Get
            Set(value As Elementi.clAnagrafica)
                pAmministratore = value
            End Set
        End Property

        Public Property Contabilizzazione As ParametriContabilizzazione
            Get
                Return pContabilizzazione
            End Get
            Set(value As ParametriContabilizzazione)
                pContabilizzazione = value
            End Set
        End Property
        Public Property Autore As String
            Get
                Return pAutore
            End Get
            Set(value As String)
                pAutore = value
            End Set
        End Property

        Public Property AppartamentiContabilizzatiAllaStessaManiera As Boolean
            Get
                Return pAppartamentiTuttiUguali
            End Get
            Set(value As Boolean)
                pAppartamentiTuttiUguali = value
            End Set
        End Property

        Public Property DataCreazione As Date
            Get
                Return pDataCreazione
            End Get
            Set(value As Date)
                pDataCreazione = value
            End Set
        End Property

        Public Property DataModifica As Date
            Get
                Return pDataModifica
            End Get
            Set(value As Date)
                pDataModifica = value
            End Set
        End Property


        Public Property VersioneTERMOLOG As String
            Get
                Return pVersioneTERMOLOG
            End Get
            Set(value As String)
                pVersioneTERMOLOG = value
            End Set
        End Property

        Public Property ImpiantoTermoRegolazione As Termoregolazione
            Get
                Return pImpiantoTermoRegolazione
            End Get
            Set(value As Termoregolazione)
                pImpiantoTermoRegolazione = value
            End Set
        End Property


        Public Property PompaUnica As Boolean
            Get
                Return pPompaUnica
            End Get
            Set(value As Boolean)
                pPompaUnica = value
            End Set
        End Property

        Public Property GUID As String
            Get
                Return pGUID
            End Get
            Set(value As String)
                pGUID = value
            End Set
        End Property

        Public Property Immagine As String
            Get
                Return pImmagine
            End Get
            Set(value As String)
                pImmagine = value
            End Set
        End Property

        Public Property ConfigurazioneCondominio As E_CONFIGURAZIONE_CONDOMINIO
            Get
                Return pConfigurazioneCondominio
            End Get
            Set(value As E_CONFIGURAZIONE_CONDOMINIO)
                pConfigurazioneCondominio = value
            End Set
        End Property

        Public Property ContatoreCaloreDiCentrale As Elementi.MarcaTipoModello
            Get
                Return pContatoreCaloreDiCentrale
            End Get
            Set(value As Elementi.MarcaTipoModello)
                pContatoreCaloreDiCentrale = value
            End Set
        End Property

        Public Property TestinaTermostatica As Elementi.MarcaTipoModello
            Get
                Return pTestinaTermostatica
            End Get
            Set(value As Elementi.MarcaTipoModello)
                pTestinaTermostatica = value
            End Set
        End Property

        Public Property Ripartitori As Elementi.MarcaTipoModello
            Get
                Return pRipartitori
            End Get
            Set(value As Elementi.MarcaTipoModello)
                pRipartitori = value
            End Set
        End Property

        Public Property ContatoriCaloreDiretti As Elementi.MarcaTipoModello
            Get
                Return pContatoriCaloreDiretti
            End Get
            Set(value As Elementi.MarcaTipoModello)
                pContatoriCaloreDiretti = value
            End Set
        End Property

        Public Property SistemaContabilizzazione As E_SISTEMA_CONTABILIZZAZIONE
            Get
                Return pSistemaContabilizzazione
            End Get
            Set(value As E_SISTEMA_CONTABILIZZAZIONE)
                pSistemaContabilizzazione = value
            End Set
        End Property

        Public Property Descrizione As String
            Get
                Return pDescrizione
            End Get
            Set(value As String)
                pDescrizione = value
            End Set
        End Property

        ''' <summary>
        ''' Persisted as the optional element "imp", which is written only when the value is not
        ''' empty. ReadXml leaves the value unchanged when the element is missing.
        ''' </summary>
        Public Property Importazione As String
        ''' <summary>
        ''' Same rule as Importazione, using the optional element "impo".
        ''' </summary>
        Public Property ImportazioneOpzioni As String
        Public Property CodiceFiscale As String
            Get
                Return pCodiceFiscale
            End Get
            Set(value As String)
                pCodiceFiscale = value
            End Set
        End Property

        Public Property Nome As String
            Get
                Return pNome
            End Get
            Set(value As String)
                pNome = value
            End Set
        End Property

        Public Property Città As Città
            Get
                Return pCitta
            End Get
            Set(value As Città)
                pCitta = value
            End Set
        End Property

        Public Property Edifici As Edifici
            Get
                Return pEdifici
            End Get
            Set(value As Edifici)
                pEdifici = value
            End Set
        End Property


        Public Property Note As String
            Get
                Return pNote
            End Get
            Set(value As String)
                pNote = value
            End Set
        End Property

        ''' <summary>
        ''' Written with Str and read with Val under "QXdels". ReadXml resets it to 0 when the
        ''' element is absent.
        ''' </summary>
        Public Property QXdels As Double

        ''' <summary>
        ''' POD code of the whole complex. It is checked first by IsPODCondominio and listed first
        ''' by getPods. WriteXml omits it when empty, and ReadXml resets it to "" when missing.
        ''' </summary>
        Public Property POD As String

        ''' <summary>
        ''' Also the constructor XmlSerializer uses before calling ReadXml. Every nested object must
        ''' exist here, because ReadXml fills them in place rather than creating them.
        ''' </summary>
        Sub New()
            ' A fresh GUID for each new instance. ReadXml replaces it with the stored one, so a
            ' loaded record keeps its identity.
            pGUID = System.Guid.NewGuid.ToString
            pDataCreazione = Now
            pDataModifica = Now
            ' The author defaults to the local machine name, and the version text joins the
            ' program name and version number with a single space.
            pAutore = My.Computer.Name
            pVersioneTERMOLOG = Programma.NomeProgrammaEnh("") + " " + Autoupdate.numeroVersione
            pNome = "Nuovo condominio"
            pCitta = New Città
            Importazione = ""
            ImportazioneOpzioni = ""
            pDescrizione = ""
            pCodiceFiscale = ""
            pImmagine = ""
            pNote = ""
            POD = ""

            ' Starts with an empty building list. CreaEdificioDefault adds a first building when
            ' one is needed.
            pEdifici = New Edifici

            pContatoriCaloreDiretti = New Elementi.MarcaTipoModello
            pRipartitori = New Elementi.MarcaTipoModello
            pTestinaTermostatica = New Elementi.MarcaTipoModello
            pSistemaContabilizzazione = E_SISTEMA_CONTABILIZZAZIONE.RIPARTITORI

            pPompaUnica = True
            pImpiantoTermoRegolazione = New Termoregolazione
            pContabilizzazione = New ParametriContabilizzazione
            pContatoreCaloreDiCentrale = New Elementi.MarcaTipoModello

            pAmministratore = New Elementi.clAnagrafica
            pResponsabileImpianti = New Elementi.clAnagrafica

            pAppartamentiTuttiUguali = True

            ' Assigned through the properties rather than the fields. The effect is the same,
            ' since the setters only store the value.
            DeltaT = 10
            TMandata = 70

            ' Default hydraulic parameters. The Kv values start at 0, and the three result holders
            ' are created so callers never find them empty on a new instance.
            pCsiRad = 10
            pCsiTuboCol = 5
            pCsiTuboDistr = 5
            pDeltaPDisp = 900
            pHMaxRumore = 3000

            pKvGeneratore = 0
            pKvContatore = 0
            pKvAltro = 0

            pRisultati = New RisultatiTermoregolazione
            RisultatiCaldaia = New RisultatiTermoregolazione
            RisultatiContatore = New RisultatiTermoregolazione

            ' Default print flags as five pipe-separated values. The complex's own print string
            ' differs from the other two only in its third flag.
            pStampaConsuntivo = "1|1|0|1|1"
            pStampaPreventivo = "1|1|0|1|1"
            pStampaCondominio = "1|1|1|1|1"
            ' New records use the 2018 standard. Loaded records depend on the "Norma" element, as
            ' described for Normativa.
            Normativa = E_NORMATIVA.UNI_10200_2018
        End Sub

        ''' <summary>
        ''' No schema is provided. The element layout is defined entirely by ReadXml and WriteXml.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads the elements strictly in the order WriteXml writes them, because ReadElementString
        ''' consumes whatever element comes next. Optional trailing elements are detected by
        ''' checking reader.Name before reading them.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' Any failing statement is skipped and reading carries on with the next one. For
            ' example, if CDate rejects a stored date, the constructor's value stays in place.
            On Error Resume Next
            ' If the reader is not on a "Condominio" element, nothing is consumed and every field
            ' keeps its current value.
            If reader.Name = "Condominio" Then
                reader.ReadStartElement("Condominio")
                pNome = reader.ReadElementString("Nome")
                pCodiceFiscale = reader.ReadElementString("CodiceFiscale")
                pDescrizione = reader.ReadElementString("Descrizione")
                pImmagine = reader.ReadElementString("Immagine")
                pGUID = reader.ReadElementString("GUID")
                ' The date is optional. The text is cut at the first space, so a value carrying a
                ' time part keeps only the portion before that space before CDate parses it with
                ' the current culture.
                If reader.Name = "DataCreazione" Then
                    Dim sData As String = reader.ReadElementString("DataCreazione")
                    If sData.Contains(" ") Then
                        sData = sData.Substring(0, sData.IndexOf(" "))
                    End If
                    pDataCreazione = CDate(sData)
                End If
                If reader.Name = "DataModifica" Then
                    Dim sData As String = reader.ReadElementString("DataModifica")
                    If sData.Contains(" ") Then
                        sData = sData.Substring(0, sData.IndexOf(" "))
                    End If
                    pDataModifica = CDate(sData)
                End If
                pAutore = reader.ReadElementString("Autore")
                ' Booleans were written as "True" or "False" by implicit conversion, which is the
                ' text CBool accepts back.
                pAppartamentiTuttiUguali = CBool(reader.ReadElementString("AppartamentiTuttiUguali"))
                pVersioneTERMOLOG = reader.ReadElementString("VersioneTERMOLOG")
                ' The element must hold the enum's numeric value. CInt converts it, and implicit
                ' conversion assigns it to the enum field.
                pSistemaContabilizzazione = CInt(reader.ReadElementString("SistemaContabilizzazione"))
                pConfigurazioneCondominio = CInt(reader.ReadElementString("ConfigurazioneCondominio"))
                pPompaUnica = CBool(reader.ReadElementString("PompaUnica"))
                ' Each nested object reads its own elements from the shared reader. This sequence
                ' of ten calls must match the WriteXml sequence exactly, or every later element is
                ' misread.
                pAmministratore.ReadXml(reader)
                pResponsabileImpianti.ReadXml(reader)
                pEdifici.ReadXml(reader)
                pContatoriCaloreDiretti.ReadXml(reader)
                pRipartitori.ReadXml(reader)
                pTestinaTermostatica.ReadXml(reader)
                pContatoreCaloreDiCentrale.ReadXml(reader)
                pContabilizzazione.ReadXml(reader)
                pImpiantoTermoRegolazione.ReadXml(reader)
                pCitta.ReadXml(reader)
                Note = reader.ReadElementString("Note")
                ' Val parses with a period as the decimal separator and ignores the leading space
                ' Str adds. For example, " 70" becomes 70 for TMandata.
                DeltaT = Val(reader.ReadElementString("DeltaT"))
                ' The element is spelled "Tmandata". XML names are case-sensitive, so it must
                ' match the spelling in WriteXml.
                TMandata = Val(reader.ReadElementString("Tmandata"))
                CsiRadiatore = Val(reader.ReadElementString("CsiRad"))
                CsiTubo = Val(reader.ReadElementString("CsiTubo"))
                CsiTuboDistribuzione = Val(reader.ReadElementString("CsiTuboDistr"))
                DeltaPDisp = Val(reader.ReadElementString("DeltaPDisp"))
                HMaxRumore = Val(reader.ReadElementString("HMaxRumore"))
                KvGeneratore = Val(reader.ReadElementString("KvGeneratore"))
                KvContatore = Val(reader.ReadElementString("KvContatore"))
                KvAltro = Val(reader.ReadElementString("KvAltro"))
                ' The three print strings are read together only when the first one is present.
                ' This assumes they are always written as a group, as WriteXml does.
                If reader.Name = "StampaPreventivo" Then
                    StampaPreventivo = reader.ReadElementString("StampaPreventivo")
                    StampaConsuntivo = reader.ReadElementString("StampaConsuntivo")
                    StampaCondominio = reader.ReadElementString("StampaCondominio")
                End If
                ' The "Importazione" element fills ImportazioneStep1. The property named
                ' Importazione is read later from "imp".
                If reader.Name = "Importazione" Then
                    ImportazioneStep1 = reader.ReadElementString("Importazione")
                End If
                If reader.Name = "ImportazioneStep2" Then
                    ImportazioneStep2 = reader.ReadElementString()
                End If
                ' A missing "Norma" element selects UNI_10200_2015, not the constructor's 2018
                ' default.
                If reader.Name = "Norma" Then
                    Normativa = CInt(reader.ReadElementString())
                Else
                    Normativa = E_NORMATIVA.UNI_10200_2015
                End If
                If reader.Name = "QXdels" Then
                    QXdels = Val(reader.ReadElementString())
                Else
                    QXdels = 0
                End If
                ' "imp", "impo" and "pod" are optional because WriteXml skips them when empty.
                ' Only POD is reset to "" when its element is missing.
                If reader.Name = "imp" Then
                    Importazione = reader.ReadElementString()
                End If
                If reader.Name = "impo" Then
                    ImportazioneOpzioni = reader.ReadElementString()
                End If
                If reader.Name = "pod" Then
                    POD = reader.ReadElementString()
                Else
                    POD = ""
                End If
                ' Consumes the closing "Condominio" tag, so a parent reader continues after this
                ' record.
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes a self-contained "Condominio" element, including its start and end tags, with
        ''' nested objects writing their parts in the middle. Any element added here must be read at
        ''' the same position in ReadXml.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            ' A write that throws is skipped, so the output can lack an element. That shifts every
            ' later ReadElementString call when the file is read back.
            On Error Resume Next
            writer.WriteStartElement("Condominio")
            writer.WriteElementString("Nome", pNome)
            writer.WriteElementString("CodiceFiscale", pCodiceFiscale)
            writer.WriteElementString("Descrizione", pDescrizione)
            writer.WriteElementString("Immagine", pImmagine)
            writer.WriteElementString("GUID", pGUID)
            ' Only the short date in the current culture is stored, so the time of day is lost.
            ' ReadXml parses it back with CDate in whatever culture is current when the file is
            ' loaded.
            writer.WriteElementString("DataCreazione", pDataCreazione.ToShortDateString)
            writer.WriteElementString("DataModifica", pDataModifica.ToShortDateString)
            writer.WriteElementString("Autore", pAutore)
            ' Non-string values rely on implicit conversion to text. Booleans become "True" or
            ' "False" and enums become their numeric value, matching CBool and CInt in ReadXml.
            writer.WriteElementString("AppartamentiTuttiUguali", pAppartamentiTuttiUguali)
            writer.WriteElementString("VersioneTERMOLOG", pVersioneTERMOLOG)
            writer.WriteElementString("SistemaContabilizzazione", pSistemaContabilizzazione)
            writer.WriteElementString("ConfigurazioneCondominio", pConfigurazioneCondominio)
            writer.WriteElementString("PompaUnica", pPompaUnica)
            pAmministratore.WriteXml(writer)
            pResponsabileImpianti.WriteXml(writer)
            pEdifici.WriteXml(writer)
            pContatoriCaloreDiretti.WriteXml(writer)
            pRipartitori.WriteXml(writer)
            pTestinaTermostatica.WriteXml(writer)
            pContatoreCaloreDiCentrale.WriteXml(writer)
            pContabilizzazione.WriteXml(writer)
            pImpiantoTermoRegolazione.WriteXml(writer)
            pCitta.WriteXml(writer)
            writer.WriteElementString("Note", pNote)
            ' Str always uses a period and prefixes non-negative numbers with a space. For
            ' example, 2.5 becomes " 2.5", which Val reads back unchanged.
            writer.WriteElementString("DeltaT", Str(pDeltaT))
            writer.WriteElementString("Tmandata", Str(pTmandata))
            writer.WriteElementString("CsiRad", Str(pCsiRad))
            writer.WriteElementString("CsiTubo", Str(pCsiTuboCol))
            writer.WriteElementString("CsiTuboDistr", Str(pCsiTuboDistr))
            writer.WriteElementString("DeltaPDisp", Str(pDeltaPDisp))

            writer.WriteElementString("HMaxRumore", Str(pHMaxRumore))

            writer.WriteElementString("KvGeneratore", Str(pKvGeneratore))
            writer.WriteElementString("KvContatore", Str(pKvContatore))
            writer.WriteElementString("KvAltro", Str(pKvAltro))
            writer.WriteElementString("StampaPreventivo", pStampaPreventivo)
            writer.WriteElementString("StampaConsuntivo", pStampaConsuntivo)
            writer.WriteElementString("StampaCondominio", pStampaCondominio)
            ' ImportazioneStep1 goes under "Importazione", while the Importazione property goes
            ' under "imp" further down.
            writer.WriteElementString("Importazione", ImportazioneStep1)
            writer.WriteElementString("ImportazioneStep2", ImportazioneStep2)
            writer.WriteElementString("Norma", Normativa)
            writer.WriteElementString("QXdels", Str(QXdels))
            ' These three elements are written only when non-empty and must stay last and in this
            ' order, because ReadXml probes for them one after another by name.
            If Importazione <> "" Then
                writer.WriteElementString("imp", Importazione)
            End If
            If ImportazioneOpzioni <> "" Then
                writer.WriteElementString("impo", ImportazioneOpzioni)
            End If
            If POD <> "" Then
                writer.WriteElementString("pod", POD)
            End If
            writer.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Uses ordinal comparison against the complex's POD and then each building's POD. Unit
        ''' codes are not checked here. Because POD defaults to "", an empty argument returns True
        ''' while the complex has no POD.
        ''' </summary>
        Public Function IsPODCondominio(pod As String) As Boolean
            If String.Equals(pod, Me.POD) Then
                Return True
            End If
            For Each unEdificio As Edificio In Edifici
                If String.Equals(pod, unEdificio.POD) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Maps each unit's CodicePOD to that unit's GUID across all buildings. Empty codes are
        ''' skipped, and when several units share a code the first one visited keeps the entry. With
        ''' On Error Resume Next, errors inside the loop do not reach the caller.
        ''' </summary>
        Public Function getDizionarioPODUnita() As Dictionary(Of String, String)
            Dim dict As New Dictionary(Of String, String)
            On Error Resume Next
            For Each unEdificio As Edificio In Edifici
                For Each unita As Appartamento In unEdificio.Appartamenti
                    If unita.CodicePOD <> "" Then
                        If dict.ContainsKey(unita.CodicePOD) = False Then
                            dict.Add(unita.CodicePOD, unita.GUID)
                        End If
                    End If
                Next
            Next
            Return dict
        End Function
        ''' <summary>
        ''' Returns the first unit whose CodicePOD or Nome equals the argument, visiting buildings
        ''' in list order and units within each building. Within each unit the POD test comes first.
        ''' The result is Nothing when no unit matches.
        ''' </summary>
        Public Function getUnitaFromPODONome(codice As String) As Appartamento
            On Error Resume Next
            For Each unEdificio As Edificio In Edifici
                For Each unita As Appartamento In unEdificio.Appartamenti
                    If unita.CodicePOD = codice Then
                        Return unita
                    End If
                    If unita.Nome = codice Then
                        Return unita
                    End If
                Next
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' Lists every non-empty POD: the complex's, then for each building its own code followed
        ''' by its units' codes. When semplice is False each entry gets a label. For example,
        ''' building "A" with POD "X1" gives "A: X1". Only the complex and building codes are
        ''' trimmed.
        ''' </summary>
        Public Function getPods(Optional semplice As Boolean = True) As List(Of String)
            On Error Resume Next
            Dim lista As New List(Of String)
            If POD <> "" Then
                lista.Add(IIf(semplice, "", "Condominio: ") & POD.Trim)
            End If
            For Each unEdificio As Edificio In Edifici
                If unEdificio.POD <> "" Then
                    lista.Add(IIf(semplice, "", unEdificio.Nome + ": ") & unEdificio.POD.Trim)
                End If
                For Each unita As Appartamento In unEdificio.Appartamenti
                    If unita.CodicePOD <> "" Then
                        lista.Add(IIf(semplice, "", unita.Nome + ": ") & unita.CodicePOD)
                    End If
                Next
            Next
            Return lista
        End Function

        ''' <summary>
        ''' Collects every non-empty unit name across all buildings in visiting order. Duplicates
        ''' are kept.
        ''' </summary>
        Public Function getNomiAppartamenti() As List(Of String)
            On Error Resume Next
            Dim lista As New List(Of String)
            For Each unEdificio As Edificio In Edifici
                For Each unita As Appartamento In unEdificio.Appartamenti
                    If unita.Nome <> "" Then
                        lista.Add(unita.Nome)
                    End If
                Next
            Next
            Return lista
        End Function

        ''' <summary>
        ''' Sums Millesimi over every unit of every building and returns 0 when there are none. No
        ''' error trap is set, so an exception reaches the caller.
        ''' </summary>
        Public Function MillesimiProprietà() As Double
            Dim totale As Double = 0
            For Each unEdificio In Edifici
                For Each unAppartamento In unEdificio.Appartamenti
                    totale += unAppartamento.Millesimi
                Next
            Next
            Return totale
        End Function

        ''' <summary>
        ''' Appends one building whose name comes from Edifici.GetNomeNuovo. Any error is swallowed,
        ''' so the call never throws.
        ''' </summary>
        Public Sub CreaEdificioDefault()
            On Error Resume Next
            Dim UnEdificio As New Edificio
            UnEdificio.Nome = Edifici.GetNomeNuovo("")
            Edifici.Add(UnEdificio)
        End Sub

        ''' <summary>
        ''' Shared arrays, so every instance uses the same single copy.
        ''' </summary>
        Private Shared ArrayLocali() As String = New String() {"Soggiorno", "Cucina", "Camera matrimoniale", "Camera da letto", "Bagno", "Corridoio", "Sala da pranzo"}
        Private Shared ArrayNomi() As String = New String() {"Andrea", "Mario", "Giuseppe", "Antonio", "Alice", "Alessandra", "Grazia", "Michele", "Francesco", "Alessio", "Carlo", "Maria", "Lucia", "Simona"}
        ''' <summary>
        ''' Built by splitting a space-separated literal on single spaces, so each word becomes one
        ''' element.
        ''' </summary>
        Private Shared ArrayCognnomi() As String = "Azzurro Bianchi Rossi Verdi Marrone Blu Arancioni".Split(New Char() {" "c})

    End Class

End Namespace
