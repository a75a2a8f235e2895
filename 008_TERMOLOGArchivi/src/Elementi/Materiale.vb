' Materiale holds one material's thermal, hygrometric, environmental (CAM) and display data, and
' moves it between rows of the SQL Server Compact table Materiali, an XML fragment and in-memory
' copies. Reading goes through RecuperaDatiMateriale, which RetrieveFromName, RetrieveFromId2 and
' getAdduttanza feed with a positioned data reader. Writing goes through writeOnDB: it chooses
' INSERT or UPDATE, builds the text with writeOnDB_Insert or writeOnDB_Update and binds the
' numbered parameters in saveDataOnRecord, so those three must stay aligned. WriteXml and ReadXml
' walk one fixed element order, and ToXML/FromXML wrap them for string round trips, which the copy
' constructor relies on. Derived values (R, NomeComplesso, the is* tests, the CENED20 mappings)
' are computed from Tipo, Lambda, Spessore and Nome.
Imports TERMOLOG.Archivi.Elementi
Imports System.Data.SqlServerCe.SqlCeException
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports System.Text

Namespace Elementi

    <Serializable()>
    Partial Public Class Materiale
        Inherits Base
        Implements ICloneable
        Implements IFormattable
        Implements Xml.Serialization.IXmlSerializable

        ''' <summary>
        '''Id materiale Casa Clima
        ''' </summary>
        ''' <remarks></remarks>
        Public Property IDCasaClima As Integer
        ''' <summary>
        ''' Torna True se questo materiale è originario da Casa Clima (IDCasaClima>0)
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property IsMaterialeCasaClima As Boolean
            Get
                ' Only strictly positive ids count; 0, which the constructors set, and any
                ' negative id both give False.
                Return IDCasaClima > 0
            End Get
        End Property
        ''' <summary>
        ''' Torna true se il materiale è stato sincronizzato con il cloud, l'impostazione a true 
        ''' forza la sincronizzazione.
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Sync As Boolean
        ''' <summary>
        ''' Proprietà Tag per inserire valori di utilizzo generico
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Tag As String

        ''' <summary>
        ''' Persisted in the fileEPD column and, only when not empty, as the fileEPD XML element;
        ''' New_Comune starts it as an empty string.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Property fileEPD As String

        ''' <summary>
        ''' The stored form is the integer, not the name: saveDataOnRecord writes
        ''' CType(CategoriaCAM, Integer) and WriteXml writes CInt of it, and both readers cast the
        ''' integer back. Existing values must therefore never be renumbered. Members are not
        ''' declared in numeric order (Prefabbricati_autoclavato is 39 yet sits third), so a new
        ''' member needs the next unused number, currently 78.
        ''' </summary>
        Public Enum CATEGORIA_CAM As Integer
            Calcestruzzi = 0
            Prefabbricati = 1
            Prefabbricati_autoclavato = 39
            Laterizi_muratura = 2
            Laterizi_muratura_roccia = 24
            Laterizi_copertura = 25
            Laterizi_copertura_roccia = 26
            Legno = 3
            Ghisa_forno_elettrico = 4
            Ghisa_ciclo_intergale = 5
            Acciaio_forno_elettrico_nonlegato_strutturali = 29
            Acciaio_forno_elettrico_legato_strutturali = 30
            Acciaio_forno_elettrico_nonlegato = 31
            Acciaio_forno_elettrico_legato = 32
            Plastica = 6
            Muratura = 7
            Tramezzatura = 8
            Tramezzatura_gesso = 33
            Controsoffitto = 9
            Controsoffitto_gesso = 34
            Cellulosa = 10
            Vetro = 11
            Roccia = 12
            Perlite_pannello = 13
            Perlite_stipata = 27
            Perlite_materassini = 28
            Polistirene_fibre = 14
            Polistirene_espanso = 15
            Polistirene_estruso = 16
            Poliuretano_espanso = 17
            Poliuretano_flessibile = 35
            Poliuretano = 18
            Gomma = 19
            Fibre_tessili = 36
            Isolante_riflettente = 20
            Pavimenti = 21
            Pavimenti_resilienti = 37
            Vernici = 22
            Serramenti_PVC = 38
            Altro = 23
            ' named by 021's CAM recycled-content limits (clCAM.Limite_Categoria)
            Acciaio_riciclato = 40
            Acciaio_zincato_preverniciato_di_riciclo = 41
            Alluminio_estruso = 42
            Alluminio_fogli_e_nastri = 43
            Alluminio_riciclato = 44
            Altre_sabbie = 45
            Bio_based_chimico = 46
            Bio_based_vegetale___minerale___animale_2022 = 47
            Ceramica_recuperata = 48
            Ferro = 49
            Gesso = 50
            Gesso_FGD_1 = 51
            Gesso_FGD_2 = 52
            Ghiaietto = 53
            Isolante_fibra_di_canapa_2022 = 54
            Isolante_fibra_di_cellulosa_2022 = 55
            Isolante_fibra_di_legno__sughero_2022 = 56
            Isolante_lana_2022 = 57
            Latta_stagno_piombo_di_riciclo = 58
            Leganti_con_riuso_del_macinato_di_laterizi = 59
            Legno_certificato_FSC_PEFC = 60
            Legno_innovativo = 61
            Legno_recuperato_oriFSC_PEFC = 62
            Plastica_riciclata_proveniente_da_contenitori_usati = 63
            Polietilene__alta_densita___alta_densita_bassa_pressione_LDPE_LLDPE_HDPE = 64
            Polietilene_espanso_per_imballaggio = 65
            Polipropilene_2022 = 66
            Polistirene_espanso_2022 = 67
            Polistirene_estruso_2022 = 68
            Polvere_Nominale = 69
            Prodotti_multimateriale = 70
            Rame_inox_ottone_1_componenti_riciclato = 71
            Rame_inox_ottone_2_semilavorati_riciclati = 72
            Rigenerati_2022 = 73
            Sabbia = 74
            Sabbie_e_ghiaie_artificiali_di_Primo_riutilizzo = 75
            Sabbie_e_ghiaie_naturali = 76
            Vetro_vetro_cellularo = 77
        End Enum

        ''' <summary>
        ''' Constructors start it at Altro (23); a NULL database column or an absent XML element
        ''' leaves the current value in place.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Property CategoriaCAM As CATEGORIA_CAM

        ''' <summary>
        ''' One Case per member from 0 to 39 returns the Italian label. Every other value falls to
        ''' Case Else and yields String.Empty: the members from 40 to 77, and also integers outside
        ''' the enum, which the casts in RecuperaDatiMateriale and ReadXml accept unchanged. Callers
        ''' that show the label need to handle an empty string.
        ''' </summary>
        Public Shared Function CategoriaCAM_ToString(categoria As CATEGORIA_CAM) As String
            Select Case categoria
                Case CATEGORIA_CAM.Calcestruzzi : Return "Calcestruzzi confezionati in cantiere e preconfezionati"
                Case CATEGORIA_CAM.Prefabbricati : Return "Elementi prefabbricati in calcestruzzo"
                Case CATEGORIA_CAM.Prefabbricati_autoclavato : Return "Blocchi per muratura in calcestruzzo aerato autoclavato"

                Case CATEGORIA_CAM.Laterizi_muratura : Return "Laterizi per muratura e solai"
                Case CATEGORIA_CAM.Laterizi_muratura_roccia : Return "Laterizi per muratura e solai con sottoprodotti di roccia"
                Case CATEGORIA_CAM.Laterizi_copertura : Return "Laterizi per coperture, pavimenti e faccia vista"
                Case CATEGORIA_CAM.Laterizi_copertura_roccia : Return "Laterizi per coperture, pavimenti e faccia vista con sottoprodotti di roccia"

                Case CATEGORIA_CAM.Legno : Return "Legno"

                Case CATEGORIA_CAM.Ghisa_forno_elettrico : Return "Ghisa, ferro, acciaio da forno elettrico"
                Case CATEGORIA_CAM.Ghisa_ciclo_intergale : Return "Ghisa, ferro, acciaio da ciclo integrale"

                Case CATEGORIA_CAM.Acciaio_forno_elettrico_nonlegato_strutturali : Return "Acciaio da forno elettrico non legato (usi strutturali)"
                Case CATEGORIA_CAM.Acciaio_forno_elettrico_legato_strutturali : Return "Acciaio da forno elettrico legato (usi strutturali)"
                Case CATEGORIA_CAM.Acciaio_forno_elettrico_nonlegato : Return "Acciaio da forno elettrico non legato"
                Case CATEGORIA_CAM.Acciaio_forno_elettrico_legato : Return "Acciaio da forno elettrico legato"

                Case CATEGORIA_CAM.Plastica : Return "Materia plastica"

                Case CATEGORIA_CAM.Muratura : Return "Murature in pietrame e miste"
                Case CATEGORIA_CAM.Tramezzatura : Return "Materiale per tramezzatura"
                Case CATEGORIA_CAM.Tramezzatura_gesso : Return "Materiale per tramezzatura (prodotti a base gesso)"
                Case CATEGORIA_CAM.Controsoffitto : Return "Materiale per controsoffitto a secco"
                Case CATEGORIA_CAM.Controsoffitto_gesso : Return "Materiale per controsoffitto a secco (prodotti a base gesso)"

                Case CATEGORIA_CAM.Cellulosa : Return "Isolante in cellulosa"
                Case CATEGORIA_CAM.Vetro : Return "Lana di vetro"
                Case CATEGORIA_CAM.Roccia : Return "Lana di roccia"
                Case CATEGORIA_CAM.Perlite_pannello : Return "Perlite espansa in forma di pannello"
                Case CATEGORIA_CAM.Perlite_stipata : Return "Perlite espansa stipata, a spruzzo/insufflata"
                Case CATEGORIA_CAM.Perlite_materassini : Return "Perlite espansa in materassini"

                Case CATEGORIA_CAM.Polistirene_fibre : Return "Fibre in polistirene"
                Case CATEGORIA_CAM.Polistirene_espanso : Return "Polistirene espanso"
                Case CATEGORIA_CAM.Polistirene_estruso : Return "Polistirene estruso"

                Case CATEGORIA_CAM.Poliuretano_espanso : Return "Poliuretano espanso"
                Case CATEGORIA_CAM.Poliuretano_flessibile : Return "Poliuretano espanso flessibile"
                Case CATEGORIA_CAM.Poliuretano : Return "Agglomerato di poliuretano"

                Case CATEGORIA_CAM.Gomma : Return "Agglomerato di gomma"
                Case CATEGORIA_CAM.Fibre_tessili : Return "Fibre tessili"

                Case CATEGORIA_CAM.Isolante_riflettente : Return "Isolante riflettente in alluminio"

                Case CATEGORIA_CAM.Pavimenti : Return "Materiale per pavimenti o rivestimenti"
                Case CATEGORIA_CAM.Pavimenti_resilienti : Return "Materiale per pavimenti resilienti"

                Case CATEGORIA_CAM.Vernici : Return "Vernici e pitture"
                Case CATEGORIA_CAM.Serramenti_PVC : Return "Serramenti oscuranti in PVC"

                Case CATEGORIA_CAM.Altro : Return "Altro"
                Case Else
                    Return String.Empty
            End Select
        End Function

        ''' <summary>
        ''' Indice sul riciclo
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property IndiceRiciclo As Single

        ''' <summary>
        ''' Indice sulla riciclabilita
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property IndiceRiciclabilità As Single

        ''' <summary>
        ''' Indice sulla destinazione strutturale
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Strutturale As Boolean



        ''' <summary>
        ''' Indice sul riciclatto
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Riciclato As Boolean

        ''' <summary>
        ''' This Boolean is stored in the Riciclabilita column and XML element, while the Single
        ''' IndiceRiciclabilità uses the Riciclabile column and element. Keep the two mappings apart
        ''' when editing the readers and writers.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Property Riciclabile As Boolean

        ''' <summary>
        ''' Flag per i materiali utilizzati negli standard Cam o da ricercare
        ''' </summary>
        ''' <remarks></remarks>
        Public Property siDisCAM As Boolean


        ''' <summary>
        ''' Indice sulla rinnovabilità
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Rinnovabile As Boolean

        ''' <summary>
        ''' Distanza di produzione del materiale
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property DistanzaProduzione As Integer

        ''' <summary>
        ''' Data di modifica dell'ultimo record
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property dataModifica As Date

        ''' <summary>
        ''' Persisted as idMaster; WriteXml omits it when 0 and Normalizza resets it to 0.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Property IdMaster As Integer

        ''' <summary>
        ''' Persisted as IdWEB and omitted from XML when 0; unlike IdMaster, Normalizza leaves it
        ''' untouched.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Property IdWEB As Integer


        ''' <summary>
        '''Indica che il materiale svolge funzione di rivestimento all'esterno del pacchetto 
        '''multistrato, è il caso dell'intonaco che va raffigurato esternamente al blocco.
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Rivestimento As Boolean

        ''' <summary>
        '''Emissività interna
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property EpsilonInterno As Single

        ''' <summary>
        ''' Emissività esterna
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property EpsilonEsterno As Single

        ''' <summary>
        ''' Tm parametro della Rse rsi
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property tm_rse_rsi As Single

        ''' <summary>
        ''' Emissività parametro della Rse rsi
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Epsilon_rse_rsi As Single

        ''' <summary>
        ''' Direzione del flusso parametro della Rse rsi ai fini del calcolo delle adduttanze superficiali
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property cmbDirezioneFlusso_rse_rsi As Single

        ''' <summary>
        ''' Velocita del vento parametro della Rse rsi
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property VelocitaVento_rse_rsi As Single

        ''' <summary>
        ''' Riferimento alle normative di riferimento
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Norma As String

        ''' <summary>
        ''' Riferimento all'immagine
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Immagine As String

        ''' <summary>
        ''' Spessore
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Spessore As Single

        ''' <summary>
        ''' Viscosità[Kg/(m*s)]
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property ViscositaDinamica As Double

        ''' <summary>
        ''' Rigidità[Mn/m]
        ''' </summary>
        ''' <remarks></remarks>
        Public Property RigiditàDinamica As Double


        ''' <summary>
        ''' Produttore del prodotto
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Produttore As String

        ''' <summary>
        ''' UnitàCosto
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property UnitàCosto As String

        ''' <summary>
        ''' Stored as the costo column, and as the costo XML element only when non-zero, so after an
        ''' XML round trip a zero cost and an absent one look the same.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Property Costo As Single

        ''' <summary>
        ''' Capacità termica areica;calore specifico?
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.ReadOnly(True)>
        <System.ComponentModel.Description("Calore specifico del materiale in kJ/kgK")>
        <System.ComponentModel.DisplayName("Calore specifico [kJ/kgK]")>
        <System.ComponentModel.Category("Calcolo")>
        Public Property Capacita As Single

        ''' <summary>
        ''' Tipo di riempimento
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property TipoFill As Integer

        ''' <summary>
        ''' Colore del riempimento esadecimale
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property ColoreFill As Integer

        ''' <summary>
        ''' New() and New(id, Spessore) start it at white as ARGB, and RecuperaDatiMateriale falls
        ''' back to white on a NULL column; Normalizza sets black.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Property ColoreLinea As Integer

        ''' <summary>
        ''' Non usato
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property SimboloExt As String

        ''' <summary>
        ''' Persisted as the simbolo column and as an always-written XML element; SimboloExt, by
        ''' contrast, is only copied by Clone and never stored.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Property Simbolo As Integer

        ''' <summary>
        ''' Rigidità a flessione
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property LambdaM As Single


        ''' <summary>
        ''' Coefficiente di saldatura M
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property M As Single

        ''' <summary>
        '''conduttività (ʎ) in W/mK
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.ReadOnly(True)>
        <System.ComponentModel.Description("Conduttività utile di calcolo in W/mK")>
        <System.ComponentModel.DisplayName("Conduttività [W/mK]")>
        <System.ComponentModel.Category("Calcolo")>
        Public Property Lambda As Single

        ''' <summary>
        ''' Incremento per conduttività μ Cfr. Appendice A al UNI EN ISO 6946
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property DeltaU As Single

        ''' <summary>
        ''' Incremento per trasmittanza 
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property DeltaA As Single

        ''' <summary>
        '''Resistenza alla diffusione vapore
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property MuU As Single

        ''' <summary>
        ''' Resistenza alla diffusione di vapore in ambiente asciutto
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property MuA As Single


        ''' <summary>
        ''' Massa volunmica della materiale secco 
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.ReadOnly(True)>
        <System.ComponentModel.Description("Massa volumica materiale secco kg/m³")>
        <System.ComponentModel.DisplayName("Massa volumica [kg/m³]")>
        <System.ComponentModel.Category("Calcolo")>
        Public Property Ro As Single

        ''' <summary>
        ''' This backing field may be empty; the public getter hides that case by returning Nome.
        ''' RecuperaDatiMateriale and ReadXml clear it before loading, so an alternative name from a
        ''' previous load cannot survive a reload whose source has none.
        ''' </summary>
        Private pDescrizioneAlternativa As String

        ''' <summary>
        ''' Descrizione alternativa per il materiale cmq solitamente è uguale a Nome
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.ReadOnly(True)>
        <System.ComponentModel.Description("Descrizione alternativa del materiale")>
        <System.ComponentModel.DisplayName("Altro nome")>
        <System.ComponentModel.Category("Dati")>
        Public Property DescrizioneAlternativa As String
            Get
                ' In Visual Basic a Nothing string compares equal to "", so both an unset field
                ' and an empty field fall back to Nome. saveDataOnRecord stores this getter's
                ' value, so saving a material with no alternative name writes Nome into NomeAlt,
                ' and a later read fills the field with that copy.
                If (pDescrizioneAlternativa = "") Then
                    Return Nome
                Else
                    Return pDescrizioneAlternativa
                End If
            End Get
            Set(value As String)
                pDescrizioneAlternativa = value
            End Set
        End Property

        ''' <summary>
        ''' Free-text category persisted as the categoria column and XML element;
        ''' From_CENED20_Categoria overwrites it with a fixed label.
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        Public Property Categoria As String

        ''' <summary>
        ''' Classe omogenea di materiali come "Blocchi laterizio" o "Intonaci e malte" key su Db
        ''' </summary>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public Property Tipo As Integer

        ''' <summary>
        ''' Fornisce una stringa con Nome, lambda ed eventuale spessore del materiale
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property NomeComplesso As String
            Get
                ' Example: Nome "Laterizio", Lambda 0.25 and Spessore 300 give Nome, then λ
                ' formatted with Formattazione.FormatU, then "s=300 mm". N0 applies the current
                ' culture's digit grouping, so 1250 mm shows as 1,250 or 1.250. When Lambda is 0
                ' or negative, only Nome is returned and the thickness is not shown.
                If Lambda > 0 Then
                    Return Nome & " λ=" & Lambda.ToString(Formattazione.FormatU) & " s=" & Spessore.ToString("N0") & " mm"
                Else
                    Return Nome
                End If
            End Get
        End Property

        ''' <summary>
        ''' Produces the same text as NomeComplesso from a duplicated body, so a change to this
        ''' format has to be made in both places to keep the two outputs identical.
        ''' </summary>
        Public Overloads Function ToString() As String
            If Lambda > 0 Then
                Return Nome & " λ=" & Lambda.ToString(Formattazione.FormatU) & " s=" & Spessore.ToString("N0") & " mm"
            Else
                Return Nome
            End If
        End Function

        ''' <summary>
        ''' Torna true se il materiale è rappresentativo del terreno
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property isTerreno As Boolean
            Get
                ' Tipo 34 is also what From_CENED20_Tipo assigns for the CENED value 4, and
                ' CENED20_Tipo returns 4 through this test.
                Return Tipo = 34
            End Get
        End Property

        ''' <summary>
        ''' Torna true se si tratta di materiale rappresentativo di un'adduttanza 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property isAdduttanza As Boolean
            Get
                ' Tipo 0 also makes R skip the thickness factor, and it maps to 2 in CENED20_Tipo
                ' and to 16 in CENED20_Categoria.
                Return Tipo = 0
            End Get
        End Property

        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property isIntonaco As Boolean
            Get
                ' Checked by isAdduttanzaIntonaco before any test on Nome.
                Return Tipo = 1
            End Get
        End Property

        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property isVetro As Boolean
            Get
                ' Two Tipo codes qualify; CENED20_Categoria maps 101 to 1 and 18 to 18.
                Return Tipo = 101 Or Tipo = 18
            End Get
        End Property

        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property isIntercapedine As Boolean
            Get
                ' Six Tipo codes qualify. CENED20_Tipo turns any of them into 3, but
                ' From_CENED20_Tipo maps 3 back only to 27, so for example Tipo 28 becomes 27
                ' after a round trip.
                Return Tipo = 27 Or
                    Tipo = 28 Or
                    Tipo = 29 Or
                    Tipo = 24 Or
                    Tipo = 102 OrElse
                    Tipo = 103
            End Get
        End Property

        ''' <summary>
        ''' Utilizzata per identificare materiali che non sono isolanti
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property isAdduttanzaIntonaco As Boolean
            Get
                ' The two Tipo tests run first. Only for other types is Nome inspected,
                ' lower-cased with the current culture, so in that case Nome must not be Nothing
                ' or ToLower throws.
                If isAdduttanza Then Return True
                If isIntonaco Then Return True
                If Nome.ToLower.StartsWith("intonaco") Then Return True
                ' Matches "intonac" anywhere in the name, so "Intonaci premiscelati" and "Finitura
                ' intonacata" both return True, which the StartsWith test above would not catch.
                If Nome.ToLower.Contains("intonac") Then Return True
                ' "Malta" is matched only at the start: "Malta cementizia" returns True, "Strato
                ' di malta" reaches the final False.
                If Nome.ToLower.StartsWith("malta") Then Return True
                Return False

            End Get
        End Property

        ''' <summary>
        ''' Valori predefiniti comuni ai sistemi costruttivi
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub New_Comune()
            ' Three constructors call this last, so these defaults override whatever MyBase.New
            ' set; the copy constructor never calls it and takes its values from the XML instead.
            ' Normalizza later replaces the literal "EpiX8" with a computed name.
            Me.Programma = "EpiX8"
            Me.Bloccato = False
            Me.Visibile = True
            Me.Protetto = False
            Me.IdMaster = 0
            Me.IdWEB = 0
            Me.Categoria = ""
            Me.Produttore = ""
            Me.UnitàCosto = ""
            Me.Norma = ""
            Me.Immagine = ""
            Me.Note = ""
            Me.RicavatoDa = ""
            Me.Percorso = ""
            Me.fileEPD = ""
            ' This goes through the property setter, so the backing field ends up empty and
            ' DescrizioneAlternativa reads as Nome.
            Me.DescrizioneAlternativa = ""
        End Sub

        ''' <summary>
        ''' Inizializza il nuovo materiale
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Sets IDCasaClima 0, CAM category Altro, a white line colour and a fresh GUID, then
            ' applies the shared defaults. Because a GUID exists from construction, writeOnDB with
            ' CercaConGUID takes its empty-GUID branch for such an object only if GUID is cleared
            ' first.
            MyBase.New()
            Me.IDCasaClima = 0
            Me.CategoriaCAM = CATEGORIA_CAM.Altro
            Me.ColoreLinea = Color.White.ToArgb
            ' A new random GUID per object; writeOnDB uses it to find the inserted row again and
            ' read back its IDMateriale.
            Me.GUID = System.Guid.NewGuid.ToString
            New_Comune()

        End Sub

        ''' <summary>
        ''' Inizializza un nuovo materiale assegnandoli un Id ed uno spessore
        ''' </summary>
        ''' <param name="id">Id del materiale</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal id As Integer, ByVal Spessore As Single)
            ' Same as the parameterless constructor plus Id and Spessore; setting Id does not load
            ' anything from the database.
            MyBase.New()
            Me.IDCasaClima = 0
            Me.CategoriaCAM = CATEGORIA_CAM.Altro
            Me.Id = id
            Me.Spessore = Spessore
            Me.ColoreLinea = Color.White.ToArgb
            Me.GUID = System.Guid.NewGuid.ToString
            New_Comune()
        End Sub

        ''' <summary>
        ''' Inizializza un nuovo materiale assegnandoli un nome
        ''' </summary>
        ''' <param name="_Nome"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _Nome As String)
            ' Unlike the two constructors above, this one does not set ColoreLinea to white, so
            ' the line colour keeps its type default.
            MyBase.New()
            Me.IDCasaClima = 0
            Me.CategoriaCAM = CATEGORIA_CAM.Altro
            Me.Nome = _Nome
            Me.GUID = System.Guid.NewGuid.ToString
            New_Comune()
        End Sub

        ''' <summary>
        ''' Inizializza un nuovo materiale assegnandoli un nome con la deserializzazione della stringa XML
        ''' </summary>
        ''' <param name="_mat"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _mat As Materiale)
            ' The copy is made by serialising _mat with ToXML and reading the text back, so only
            ' what WriteXml emits reaches the new object. Tag, Visibile, tm_rse_rsi and the other
            ' _rse_rsi values stay at their defaults, and New_Comune is not called. The GUID is
            ' copied as well, so both objects address the same database row when written with
            ' CercaConGUID.
            MyBase.New()
            Me.IDCasaClima = 0
            Me.CategoriaCAM = CATEGORIA_CAM.Altro
            ' With On Error Resume Next, a failure during the round trip does not reach the
            ' caller; the result is a partly filled copy rather than an exception.
            On Error Resume Next
            ' A Nothing source yields a material with only IDCasaClima and CategoriaCAM set; GUID
            ' stays unset.
            If _mat Is Nothing Then Exit Sub
            FromXML(_mat.ToXML)
        End Sub

        ''' <summary>
        ''' Legge i dati del materiale corrente dal DBsqlCE 
        ''' </summary>
        ''' <param name="rs">Sql data reader da cui leggere i dati</param>
        ''' <param name="NonLeggereSpessore">Se true non setta lo spessore</param>
        ''' <remarks></remarks>
        Public Sub RecuperaDatiMateriale(ByVal rs As SqlCeDataReader, ByVal NonLeggereSpessore As Boolean, Optional ByVal fast As Boolean = False)
            ' Expects rs to be positioned on a row of Materiali that has the columns named below.
            ' Errors raised while reading are not propagated to the caller because of On Error
            ' Resume Next.
            On Error Resume Next
            ' Cleared first because the getter falls back to Nome only when this field is empty;
            ' otherwise a stale value would survive a row whose NomeAlt is NULL.
            pDescrizioneAlternativa = ""

            Id = rs("idMateriale")

            If Not IsDBNull(rs("IDCasaClima")) Then
                Me.IDCasaClima = rs("IDCasaClima")
            End If

            If Not IsDBNull(rs("descrizione")) Then
                Me.Nome = rs("Descrizione")
            End If

            If Not IsDBNull(rs("lambda")) Then
                Me.Lambda = rs("lambda")
            End If

            If Not IsDBNull(rs("tipo")) Then
                Me.Tipo = rs("tipo")
            End If

            ' A NULL GUID leaves the object's current GUID, such as the one a constructor
            ' generated.
            If Not IsDBNull(rs("GUID")) Then
                Me.GUID = rs("GUID")
            End If

            ' With fast the read stops here. Only Id, IDCasaClima, Nome, Lambda, Tipo and GUID
            ' come from the row; every other member keeps its previous value, and writeOnDB would
            ' write those values back if the object were saved.
            If fast Then Exit Sub


            If Not IsDBNull(rs("codice")) Then
                Me.Codice = rs("codice")
            End If

            If Not IsDBNull(rs("NomeAlt")) Then
                ' Stored in the backing field directly. When NomeAlt equals Nome, as
                ' saveDataOnRecord produces for materials without an alternative name, the getter
                ' returns the same text either way.
                Me.pDescrizioneAlternativa = rs("NomeAlt")
            End If

            If Not IsDBNull(rs("categoria")) Then
                Me.Categoria = rs("categoria")
            End If

            If Not IsDBNull(rs("produttore")) Then
                Me.Produttore = rs("produttore")
            End If

            If Not IsDBNull(rs("coloreFill")) Then
                Me.ColoreFill = rs("coloreFill")
            End If

            If Not IsDBNull(rs("tipoFill")) Then
                Me.TipoFill = rs("tipoFill")
            End If

            If Not IsDBNull(rs("simbolo")) Then
                Me.Simbolo = rs("simbolo")
            End If
            If Not IsDBNull(rs("norma")) Then
                Me.Norma = rs("norma")
            End If

            If Not IsDBNull(rs("preferito")) Then
                Me.Preferito = rs("preferito")
            End If

            If Not IsDBNull(rs("ro")) Then
                Me.Ro = rs("ro")
            End If

            If Not IsDBNull(rs("deltaa")) Then
                Me.DeltaA = rs("deltaa")
            End If

            If Not IsDBNull(rs("deltau")) Then
                Me.DeltaU = rs("deltau")
            End If

            If Not IsDBNull(rs("Mua")) Then
                Me.MuA = rs("Mua")
            End If

            If Not IsDBNull(rs("Muu")) Then
                Me.MuU = rs("Muu")
            End If

            If Not IsDBNull(rs("Lambdam")) Then
                Me.LambdaM = rs("LambdaM")
            End If

            If Not IsDBNull(rs("m")) Then
                Me.M = rs("m")
            End If

            If Not IsDBNull(rs("Capacità")) Then
                Me.Capacita = rs("Capacità")
            End If

            ' RetrieveFromName always passes True here. For example, a Materiale created with
            ' New(0, 120) and then filled by RetrieveFromName keeps Spessore 120.
            If Not NonLeggereSpessore Then
                If Not IsDBNull(rs("spessore")) Then
                    Me.Spessore = rs("spessore")
                End If
            End If

            If Not IsDBNull(rs("costo")) Then
                Me.Costo = rs("costo")
            End If

            If Not IsDBNull(rs("immagine")) Then
                Me.Immagine = rs("immagine")
            End If

            If Not IsDBNull(rs("note")) Then
                Me.Note = rs("note")
            End If

            If Not IsDBNull(rs("idweb")) Then
                Me.IdWEB = rs("idweb")
            End If

            If Not IsDBNull(rs("datamodifica")) Then
                Me.dataModifica = rs("datamodifica")
            End If

            If Not IsDBNull(rs("unità_Costo")) Then
                Me.UnitàCosto = rs("unità_Costo")
            End If

            If Not IsDBNull(rs("Protetto")) Then
                Me.Protetto = rs("Protetto")
            End If

            If Not IsDBNull(rs("EpsilonE")) Then
                Me.EpsilonEsterno = rs("EpsilonE")
            End If

            If Not IsDBNull(rs("EpsilonI")) Then
                Me.EpsilonInterno = rs("EpsilonI")
            End If

            If Not IsDBNull(rs("Tm_rse_rsi")) Then
                Me.tm_rse_rsi = rs("Tm_rse_rsi")
            End If

            If Not IsDBNull(rs("Epsilon_rse_rsi")) Then
                Me.Epsilon_rse_rsi = rs("Epsilon_rse_rsi")
            End If

            If Not IsDBNull(rs("cmbDirezioneFlusso_rse_rsi")) Then
                Me.cmbDirezioneFlusso_rse_rsi = rs("cmbDirezioneFlusso_rse_rsi")
            End If

            If Not IsDBNull(rs("VelocitaVento_rse_rsi")) Then
                Me.VelocitaVento_rse_rsi = rs("VelocitaVento_rse_rsi")
            End If

            ' Column Riciclo feeds the Single IndiceRiciclo and column Riciclabile feeds
            ' IndiceRiciclabilità; the Boolean Riciclabile comes from column Riciclabilita further
            ' down.
            If Not IsDBNull(rs("Riciclo")) Then
                Me.IndiceRiciclo = rs("Riciclo")
            End If

            If Not IsDBNull(rs("Riciclabile")) Then
                Me.IndiceRiciclabilità = rs("Riciclabile")
            End If

            If Not IsDBNull(rs("Rinnovabile")) Then
                Me.Rinnovabile = rs("Rinnovabile")
            End If

            If Not IsDBNull(rs("Rivestimento")) Then
                Me.Rivestimento = rs("Rivestimento")
            End If

            If Not IsDBNull(rs("DistanzaProduzione")) Then
                Me.DistanzaProduzione = rs("DistanzaProduzione")
            End If

            ' Unlike most fields here, a NULL line colour does not keep the old value: it resets
            ' to white, so a reload always yields a defined colour.
            If Not IsDBNull(rs("coloreLinea")) Then
                Me.ColoreLinea = rs("coloreLinea")
            Else
                Me.ColoreLinea = Color.White.ToArgb
            End If

            If Not IsDBNull(rs("ViscositaDinamica")) Then
                Me.ViscositaDinamica = rs("ViscositaDinamica")
            End If

            If Not IsDBNull(rs("idmaster")) Then
                Me.IdMaster = rs("idmaster")
            End If

            ' CBool accepts either a Boolean or a numeric column value, with any non-zero number
            ' reading as True.
            If Not IsDBNull(rs("Bloccato")) Then
                Me.Bloccato = CBool(rs("Bloccato"))
            End If

            ' Programma and Autore also reset to empty strings on NULL. Apart from ColoreLinea,
            ' every other field in this method keeps its previous value when its column is NULL.
            If Not IsDBNull(rs("programma")) Then
                Me.Programma = rs("programma")
            Else
                Me.Programma = ""
            End If

            If Not IsDBNull(rs("Autore")) Then
                Me.Autore = rs("Autore")
            Else
                Me.Autore = ""
            End If

            If Not IsDBNull(rs("visibile")) Then
                Me.Visibile = CBool(rs("visibile"))
            End If

            If Not IsDBNull(rs("RicavatoDa")) Then
                Me.RicavatoDa = rs("RicavatoDa")
            End If

            If Not IsDBNull(rs("Cloud")) Then
                Me.Cloud = rs("Cloud")
            End If

            If Not IsDBNull(rs("Strutturale")) Then
                Me.Strutturale = rs("Strutturale")
            End If

            If Not IsDBNull(rs("Riciclato")) Then
                Me.Riciclato = rs("Riciclato")
            End If

            If Not IsDBNull(rs("Riciclabilita")) Then
                Me.Riciclabile = rs("Riciclabilita")
            End If

            ' The stored integer is cast to the enum without a range check. A number outside
            ' CATEGORIA_CAM is kept as it is, and CategoriaCAM_ToString returns an empty label for
            ' it.
            If Not IsDBNull(rs("CategoriaCAM")) Then
                Me.CategoriaCAM = CType(rs("CategoriaCAM"), CATEGORIA_CAM)
            End If

            If Not IsDBNull(rs("fileEPD")) Then
                Me.fileEPD = rs("fileEPD")
            End If

            If Not IsDBNull(rs("rigidita")) Then
                Me.RigiditàDinamica = rs("rigidita")
            End If

            If Not IsDBNull(rs("sync")) Then
                Me.Sync = rs("sync")
            End If

            If Not IsDBNull(rs("Percorso")) Then
                Me.Percorso = rs("Percorso")
            End If

            ' In Visual Basic Nothing = "" is True, so this turns a Nothing Note into a real empty
            ' string and leaves any existing text unchanged.
            If Note = "" Then Note = ""

        End Sub

        ''' <summary>
        ''' Crea un materiale serializzato che rappresenta una adduttanza termica superficiale secondo le definizioni della UNI 10351
        ''' </summary>
        ''' <param name="nomeDb">path del database</param>
        ''' <param name="interna">True se si tratta della adduttanza interna</param>
        ''' <param name="strutturaOrizzontale">True se la il pacchetto si sviluppa lungo una direzione orizzontale</param>
        ''' <param name="direzioneFlussoAscendente">True se il flusso è ascendente (V-O, D-O-A) </param>
        ''' <returns>L'adduttanza serializzata sul db</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function getAdduttanza(ByVal nomeDb As String, ByVal interna As Boolean, ByVal strutturaOrizzontale As Boolean, ByVal direzioneFlussoAscendente As Boolean) As Materiale
            ' Errors are swallowed, and the result is a new Materiale rather than Nothing. When no
            ' row has the composed name, RetrieveFromName sets Id to 0, so callers detect a
            ' missing entry by Id = 0.
            On Error Resume Next

            Dim strInt As String = IIf(interna, "interna", "esterna")
            Dim strOrient, strVerso As String
            Dim strNome As String = "Adduttanza {0} (flusso {1} {2})"
            strVerso = IIf(direzioneFlussoAscendente, "ascendente", "discendente")

            ' The flow orientation is the opposite of the structure's: a horizontal structure
            ' yields "verticale" and a vertical one yields "orizzontale".
            strOrient = IIf(strutturaOrizzontale, "verticale", "orizzontale")

            ' Example: interna True, strutturaOrizzontale True and direzioneFlussoAscendente False
            ' give "Adduttanza interna (flusso verticale discendente)". That exact text must exist
            ' in the Descrizione column for the lookup to succeed.
            strNome = String.Format(strNome, strInt, strOrient, strVerso)

            getAdduttanza = New Materiale
            ' A connection is opened from nomeDb for this single lookup. Spessore is not read,
            ' because RetrieveFromName passes NonLeggereSpessore as True.
            getAdduttanza.RetrieveFromName(nomeDb, strNome)

        End Function

        ''' <summary>
        ''' Legge i dati del materiale corrente dal DBsqlCE tramite il nome 
        ''' </summary>
        ''' <param name="nomedb">Nome del DB da cui leggere i dati</param>
        ''' <param name="Nome">Nome del materiale da leggere</param>
        ''' <param name="Normativa">Riferimento normativo del materiale</param>
        ''' <remarks></remarks>
        Public Overloads Sub RetrieveFromName(ByVal nomedb As String, ByVal Nome As String, Optional ByVal Normativa As String = "", Optional connection As SqlCeConnection = Nothing)
            ' closeConnection records whether the connection was opened here. A caller-supplied
            ' connection is left open, so several lookups can share it.
            Dim closeConnection As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomedb)
                closeConnection = True
            End If

            ' A missing, closed or broken connection ends the call silently, leaving the object
            ' unchanged, Id included.
            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Exit Sub
            End If

            Using command As SqlCeCommand = connection.CreateCommand()
                Try
                    'Controlli e aggiustamenti preliminari

                    Nome = ControlliStringhe.controlloStringaDaRegistrare(Nome, False)
                    ' The name has just been passed through controlloStringaDaRegistrare, the same
                    ' routine saveDataOnRecord applies to Descrizione, so the comparison is made
                    ' against the form in which names are stored.
                    command.CommandText = "SELECT * FROM Materiali WHERE Descrizione=@_c1"

                    ' The Norma filter is added only for a non-empty Normativa. An empty one
                    ' matches the name under any standard, and the first row returned is used.
                    If Normativa <> "" Then
                        command.CommandText &= " AND Norma=@_c2"
                    End If

                    command.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = Nome
                    If Normativa <> "" Then command.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = Normativa

                    Dim rs As SqlCeDataReader = command.ExecuteReader()
                    ' Only the first matching row is loaded. Spessore is never read here, so a
                    ' thickness already set on the object survives.
                    If rs.Read Then
                        RecuperaDatiMateriale(rs, True)
                    Else
                        ' A missing name resets Id to 0 and leaves all other fields as they were,
                        ' so Id is the only not-found signal.
                        Me.Id = 0
                    End If
                    rs.Close()
                Catch ex As Exception

                    ' Query errors are logged and not rethrown; the caller sees no exception, and
                    ' Id keeps the value it had before the call.
                    LogWriter.Log.WriteException(ex)
                Finally
                    ' Only a connection that this method opened is closed here.
                    If closeConnection Then connection.Close()
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Legge i dati del materiale corrente dal DBsqlCE 
        ''' </summary>
        ''' <param name="Id">Id del materiale dalegger</param>
        ''' <param name="NonLeggereSpessore">Se true non legge lo spessore</param>
        ''' <remarks></remarks>
        Public Sub RetrieveFromId(ByVal nomedb As String, ByVal Id As Integer, Optional ByVal NonLeggereSpessore As Boolean = False)
            ' Opens a connection from nomedb, delegates to RetrieveFromId2 and then closes the
            ' connection. On Error Resume Next keeps connection failures from reaching the caller.
            On Error Resume Next
            Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)
            RetrieveFromId2(connection, Id, NonLeggereSpessore)
            connection.Close()
        End Sub

        ''' <summary>
        ''' Legge i dati del materiale corrente dal DBsqlCE tramite la connessione 
        ''' </summary>
        ''' <param name="connection">Connessione da cui leggere i dati</param>
        ''' <param name="Id">Id del materiale dalegger</param>
        ''' <param name="NonLeggereSpessore">Se true non legge lo spessore</param>
        ''' <remarks></remarks>
        Public Sub RetrieveFromId2(ByVal connection As SqlCeConnection, ByVal Id As Integer, ByVal NonLeggereSpessore As Boolean)
            ' Uses the caller's connection as it is and never closes it. Unlike RetrieveFromName,
            ' no state check is made, so the caller must pass an open connection.
            Using command As SqlCeCommand = connection.CreateCommand()
                Try
                    command.CommandText = "SELECT * FROM Materiali WHERE idMateriale=@_c1"
                    command.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = Id

                    Dim rs As SqlCeDataReader = command.ExecuteReader()
                    If rs.Read Then
                        ' NonLeggereSpessore is forwarded, so RetrieveFromId with its default
                        ' False replaces Spessore with the stored value.
                        RecuperaDatiMateriale(rs, NonLeggereSpessore)
                    Else
                        ' When no row has this Id, only Id changes, to 0.
                        Me.Id = 0
                    End If
                    rs.Close()
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                Finally
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Legge un Id e torna True se il materiale il dato tipo esiste
        ''' </summary>
        ''' <param name="nome">Nome del materiale</param>
        ''' <param name="Tipo">Tipo di materiale</param>
        ''' <param name="Id">Id di ritorno</param>
        ''' <param name="nomedb">Nome del DB da aprire</param>
        ''' <returns>True si il record è stato trovato</returns>
        ''' <remarks></remarks>
        Public Shared Function MaterialeEsiste(nomeDB As String, nome As String, Tipo As Integer, ByRef Id As Integer,
                                  Optional connection As SqlCeConnection = Nothing) As Boolean
            ' Id is cleared before anything else, so a False return for an unusable connection or
            ' for no matching row leaves it at 0.
            Id = 0
            Dim closeConnection As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                closeConnection = True
            End If

            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Return False
            End If

            Using command As SqlCeCommand = connection.CreateCommand()
                Try
                    ' Both Tipo and Descrizione must match. nome is compared exactly as passed,
                    ' without the controlloStringaDaRegistrare step that RetrieveFromName applies.
                    command.CommandText = "SELECT idmateriale FROM Materiali WHERE Tipo=@_c1 AND Descrizione=@_c2"
                    command.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = Tipo
                    command.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = nome
                    Dim rs As SqlCeDataReader = command.ExecuteReader
                    ' rs(0) is the idmateriale of the first matching row; any further matches are
                    ' ignored.
                    If rs.Read Then Id = rs(0)
                    rs.Close()

                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                Finally
                    If closeConnection Then connection.Close()
                End Try
            End Using
            ' Existence is judged by the id alone, so a matching row whose idmateriale is 0 or
            ' negative counts as absent.
            Return Id > 0
        End Function

        ''' <summary>
        ''' Scrive sul DBsqlCE - ver.2.0 - Questo è l'unico metodo che deve essere
        ''' utilizzato per la scrittura di nuovi materiali in quanto si riferisce
        ''' alla ver. 2.0 del DBsqlCE
        ''' </summary>
        ''' <param name="connection">Connessione a cui scrivere i dati</param>
        ''' <param name="CercaConGUID">Nel caso di nuovo inserimento inserisce anche un GUID di riferimento</param>
        ''' <remarks></remarks>
        Public Overloads Function writeOnDB(ByVal connection As SqlCeConnection, Optional ByVal CercaConGUID As Boolean = False, Optional ByVal NonAggiornareData As Boolean = False) As Integer
            ' Executes one INSERT or UPDATE and returns the row's IDMateriale, or 0 when the id
            ' cannot be read back or an error occurs. pErroreScrittura is reset here and set in
            ' Catch, which lets the nomeDB overload tell a failed write from a zero id.
            pErroreScrittura = False
            Dim inserito As Boolean
            Using command As SqlCeCommand = connection.CreateCommand()
                Try
                    Dim _sql As New System.Text.StringBuilder
                    ' With CercaConGUID the GUID decides: an empty GUID gets a new one and forces
                    ' an INSERT; otherwise a COUNT picks INSERT for an unknown GUID and UPDATE
                    ' WHERE GUID for a known one. Without CercaConGUID, Id 0 means INSERT and any
                    ' other Id means UPDATE WHERE idmateriale.
                    If CercaConGUID Then

                        If Me.GUID = "" Then
                            ' The GUID is generated in memory before the INSERT, so the new row
                            ' can be found again after execution.
                            Me.GUID = System.Guid.NewGuid.ToString
                            writeOnDB_Insert(_sql)
                            ' inserito tells the code after execution to read the new id back by
                            ' GUID instead of returning Me.Id.
                            inserito = True
                        Else
                            command.CommandText = "SELECT COUNT([GUID]) FROM Materiali WHERE [Guid]=@_g"
                            command.Parameters.Add(New SqlCeParameter("@_g", SqlDbType.NVarChar)).Value = Me.GUID

                            Dim count = command.ExecuteScalar
                            ' Cleared because the same command object is reused for the write,
                            ' which must carry only @_c0 and @_c1 to @_c58.
                            command.Parameters.Clear()
                            ' count arrives as an Object from ExecuteScalar; 0 means no row
                            ' carries this GUID yet.
                            If count = 0 Then
                                writeOnDB_Insert(_sql)
                                inserito = True
                            Else
                                writeOnDB_Update(_sql, True)
                                ' @_c0 is the WHERE key in writeOnDB_Update. It is added before
                                ' saveDataOnRecord appends the 58 value parameters.
                                command.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = Me.GUID
                            End If
                        End If
                    Else
                        If Me.Id = 0 Then
                            ' This insert path leaves inserito False, but because Id is 0 the code
                            ' after execution still reads the new id back by GUID.
                            writeOnDB_Insert(_sql)
                        Else
                            writeOnDB_Update(_sql, False)
                            ' Here the key is the Int Id, matching the idmateriale WHERE clause.
                            command.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.Id
                        End If
                    End If


                    ' writeOnDB_Insert and writeOnDB_Update name @_c1 to @_c58 with the same
                    ' numbering that saveDataOnRecord binds. Adding or moving a column means
                    ' changing all three together.
                    command.CommandText = _sql.ToString

                    'Itero i parametri tranne il GUID che è già stato aggiunto
                    saveDataOnRecord(command, Not NonAggiornareData)

                    ' Executes the statement. Through saveDataOnRecord(command, Not
                    ' NonAggiornareData), DataModifica is set to the current time unless
                    ' NonAggiornareData is True.
                    command.ExecuteNonQuery()
                    'setto il Id
                    If Me.Id > 0 AndAlso Not inserito Then
                        ' After an UPDATE the Id in memory is returned without being read back
                        ' from the table.
                        Return Me.Id
                    Else
                        'setto il Id
                        command.CommandText = "SELECT IDMateriale FROM Materiali WHERE [Guid]=@_g ORDER BY DataModifica DESC"
                        ' The ORDER BY DataModifica DESC above makes ExecuteScalar return the most
                        ' recently modified row's id when several rows share the GUID.
                        command.Parameters.Clear()
                        command.Parameters.Add(New SqlCeParameter("@_g", SqlDbType.NVarChar)).Value = Me.GUID
                        Dim returnValue = command.ExecuteScalar
                        ' ExecuteScalar gives DBNull for a NULL IDMateriale and Nothing when no
                        ' row matches. Nothing converts to 0 on assignment, so both cases end with
                        ' Id 0, which the nomeDB overload treats as the signal to assign MAX+1
                        ' itself.
                        If returnValue IsNot DBNull.Value Then
                            Me.Id = returnValue
                            Return Me.Id
                        Else
                            Me.Id = 0
                            Return Me.Id
                        End If
                    End If


                Catch ex As Exception
                    ' On any error the exception is logged and the function returns its default
                    ' value 0. The nomeDB overload then reports the save as not completed.
                    LogWriter.Log.WriteException(ex)
                    pErroreScrittura = True
                Finally

                End Try
            End Using


        End Function

        ''' <summary>
        ''' Per-call status shared between the two writeOnDB overloads and reset at the start of
        ''' every connection-level write. NonSerialized keeps it out of binary serialization, so a
        ''' deserialized material starts with False.
        ''' </summary>
        <NonSerialized()>
        Private pErroreScrittura As Boolean

        Private Sub writeOnDB_Update(ByVal qry As Text.StringBuilder, ByVal CercaConGUID As Boolean)

            qry.Append("UPDATE [Materiali] SET ")
            qry.Append("Codice=@_c1,")
            qry.Append("Descrizione=@_c2,")
            qry.Append("Tipo=@_c3,")
            qry.Append("Categoria=@_c4,")
            qry.Append("ro=@_c5,")
            qry.Append("deltaa=@_c6,")
            qry.Append("deltau=@_c7,")
            qry.Append("lambda=@_c8,")
            qry.Append("m=@_c9,")
            qry.Append("lambdam=@_c10,")
            qry.Append("Simbolo=@_c11,")
            qry.Append("ColoreFill=@_c12,")
            qry.Append("ColoreLinea=@_c13,")
            qry.Append("TipoFill=@_c14,")
            qry.Append("Capacità=@_c15,")
            qry.Append("costo=@_c16,")
            qry.Append("Preferito=@_c17,")
            qry.Append("Produttore=@_c18,")
            qry.Append("Unità_costo=@_c19,")
            qry.Append("spessore=@_c20,")
            qry.Append("Protetto=@_c21,")
            qry.Append("Norma=@_c22,")
            qry.Append("Immagine=@_c23,")
            qry.Append("MuA=@_c24,")
            qry.Append("MuU=@_c25,")
            qry.Append("IdWEB=@_c26,")
            qry.Append("note=@_c27,")
            qry.Append("DataModifica=@_c28,")
            qry.Append("ViscositaDinamica=@_c29,")
            qry.Append("EpsilonI=@_c30,")
            qry.Append("EpsilonE=@_c31,")
            qry.Append("Tm_rse_rsi=@_c32,")
            qry.Append("Epsilon_rse_rsi=@_c33,")
            qry.Append("cmbDirezioneFlusso_rse_rsi=@_c34,")
            qry.Append("VelocitaVento_rse_rsi=@_c35,")
            qry.Append("Rinnovabile=@_c36,")
            qry.Append("Riciclo=@_c37,")
            qry.Append("Riciclabile=@_c38,")
            qry.Append("Rivestimento=@_c39,")
            qry.Append("DistanzaProduzione=@_c40,")
            qry.Append("idMaster=@_c41,")
            qry.Append("Autore=@_c42,")
            qry.Append("GUID=@_c43,")
            qry.Append("Programma=@_c44,")
            qry.Append("Visibile=@_c45,")
            qry.Append("Bloccato=@_c46,")
            qry.Append("RicavatoDa=@_c47,")
            qry.Append("Percorso=@_c48,")
            qry.Append("Cloud=@_c49,")
            qry.Append("Riciclato=@_c50,")
            qry.Append("Riciclabilita=@_c51,")
            qry.Append("Strutturale=@_c52,")
            qry.Append("CategoriaCAM=@_c53,")
            qry.Append("fileEPD=@_c54,")
            qry.Append("Rigidita=@_c55,")
            qry.Append("NomeAlt=@_c56,")
            qry.Append("Sync=@_c57,")
            qry.Append("IDCasaClima=@_c58")

            qry.Append(" WHERE ")
            ' When the row is matched by GUID, @_c43 writes back the same GUID it was found by, so
            ' the key column does not change.
            If CercaConGUID Then
                qry.Append("[GUID]=@_c0")
            Else
                qry.Append("[idmateriale]=@_c0")
            End If

        End Sub

        Private Shared Sub writeOnDB_Insert(ByVal qry As Text.StringBuilder)

            qry.Append("INSERT INTO [Materiali] (")
            qry.Append("Codice,")
            qry.Append("Descrizione,")
            qry.Append("Tipo,")
            qry.Append("Categoria,")
            qry.Append("ro,")
            qry.Append("deltaa,")
            qry.Append("deltau,")
            qry.Append("lambda,")
            qry.Append("m,")
            qry.Append("lambdam,")
            qry.Append("Simbolo,")
            qry.Append("ColoreFill,")
            qry.Append("ColoreLinea,")
            qry.Append("TipoFill,")
            qry.Append("Capacità,")
            qry.Append("costo,")
            qry.Append("Preferito,")
            qry.Append("Produttore,")
            qry.Append("Unità_costo,")
            qry.Append("spessore,")
            qry.Append("Protetto,")
            qry.Append("Norma,")
            qry.Append("Immagine,")
            qry.Append("MuA,")
            qry.Append("MuU,")
            qry.Append("IdWEB,")
            qry.Append("note,")
            qry.Append("DataModifica,")
            qry.Append("ViscositaDinamica,")
            qry.Append("EpsilonI,")
            qry.Append("EpsilonE,")
            qry.Append("Tm_rse_rsi,")
            qry.Append("Epsilon_rse_rsi,")
            qry.Append("cmbDirezioneFlusso_rse_rsi,")
            qry.Append("VelocitaVento_rse_rsi,")
            qry.Append("Rinnovabile,")
            qry.Append("Riciclo,")
            qry.Append("Riciclabile,")
            qry.Append("Rivestimento,")
            qry.Append("DistanzaProduzione,")
            qry.Append("idMaster,")
            qry.Append("Autore,")
            qry.Append("GUID,")
            qry.Append("Programma,")
            qry.Append("Visibile,")
            qry.Append("Bloccato,")
            qry.Append("RicavatoDa,")
            qry.Append("Percorso,")
            qry.Append("Cloud,")
            qry.Append("Riciclato,")
            qry.Append("Riciclabilita,")
            qry.Append("Strutturale,")
            qry.Append("CategoriaCAM,")
            qry.Append("fileEPD,")
            qry.Append("Rigidita,")
            qry.Append("NomeAlt,")
            qry.Append("Sync,")
            ' The last column has no trailing comma, and neither does @_c58 below; a column added
            ' at the end needs a comma on the previous entry in both lists.
            qry.Append("IDCasaClima")
            qry.Append(") VALUES (")
            qry.Append("@_c1,")
            qry.Append("@_c2,")
            qry.Append("@_c3,")
            qry.Append("@_c4,")
            qry.Append("@_c5,")
            qry.Append("@_c6,")
            qry.Append("@_c7,")
            qry.Append("@_c8,")
            qry.Append("@_c9,")
            qry.Append("@_c10,")
            qry.Append("@_c11,")
            qry.Append("@_c12,")
            qry.Append("@_c13,")
            qry.Append("@_c14,")
            qry.Append("@_c15,")
            qry.Append("@_c16,")
            qry.Append("@_c17,")
            qry.Append("@_c18,")
            qry.Append("@_c19,")
            qry.Append("@_c20,")
            qry.Append("@_c21,")
            qry.Append("@_c22,")
            qry.Append("@_c23,")
            qry.Append("@_c24,")
            qry.Append("@_c25,")
            qry.Append("@_c26,")
            qry.Append("@_c27,")
            qry.Append("@_c28,")
            qry.Append("@_c29,")
            qry.Append("@_c30,")
            qry.Append("@_c31,")
            qry.Append("@_c32,")
            qry.Append("@_c33,")
            qry.Append("@_c34,")
            qry.Append("@_c35,")
            qry.Append("@_c36,")
            qry.Append("@_c37,")
            qry.Append("@_c38,")
            qry.Append("@_c39,")
            qry.Append("@_c40,")
            qry.Append("@_c41,")
            qry.Append("@_c42,")
            qry.Append("@_c43,")
            qry.Append("@_c44,")
            qry.Append("@_c45,")
            qry.Append("@_c46,")
            qry.Append("@_c47,")
            qry.Append("@_c48,")
            qry.Append("@_c49,")
            qry.Append("@_c50,")
            qry.Append("@_c51,")
            qry.Append("@_c52,")
            qry.Append("@_c53,")
            qry.Append("@_c54,")
            qry.Append("@_c55,")
            qry.Append("@_c56,")
            qry.Append("@_c57,")
            qry.Append("@_c58")

            qry.Append(")")

        End Sub


        Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand, aggiornadata As Boolean)
            On Error Resume Next

            cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Codice, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Nome, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.Int)).Value = Me.Tipo
            cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Categoria, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.Float)).Value = Me.Ro
            cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Float)).Value = Me.DeltaA
            cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Float)).Value = Me.DeltaU
            cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.Float)).Value = Me.Lambda
            cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.Float)).Value = Me.M
            cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.Float)).Value = Me.LambdaM
            cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.Int)).Value = Me.Simbolo
            cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.Int)).Value = Me.ColoreFill
            cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.Int)).Value = Me.ColoreLinea
            cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.Int)).Value = Me.TipoFill
            cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.Float)).Value = Me.Capacita
            cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.Float)).Value = Me.Costo
            cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Bit)).Value = Me.Preferito
            cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Produttore, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.UnitàCosto, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.Float)).Value = Me.Spessore
            cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.Bit)).Value = Me.Protetto
            cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Norma, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Immagine, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.Float)).Value = Me.MuA
            cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.Float)).Value = Me.MuU
            cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.Int)).Value = Me.IdWEB
            cmd.Parameters.Add(New SqlCeParameter("@_c27", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Note, False)

            ' aggiornadata True stamps the current local time; False keeps the dataModifica
            ' already held by the object.
            If aggiornadata Then
                cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.DateTime)).Value = Now
            Else
                cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.DateTime)).Value = Me.dataModifica
            End If

            cmd.Parameters.Add(New SqlCeParameter("@_c29", SqlDbType.Float)).Value = Me.ViscositaDinamica
            cmd.Parameters.Add(New SqlCeParameter("@_c30", SqlDbType.Float)).Value = Me.EpsilonInterno
            cmd.Parameters.Add(New SqlCeParameter("@_c31", SqlDbType.Float)).Value = Me.EpsilonEsterno
            cmd.Parameters.Add(New SqlCeParameter("@_c32", SqlDbType.Float)).Value = Me.tm_rse_rsi
            cmd.Parameters.Add(New SqlCeParameter("@_c33", SqlDbType.Float)).Value = Me.Epsilon_rse_rsi
            cmd.Parameters.Add(New SqlCeParameter("@_c34", SqlDbType.Int)).Value = Me.cmbDirezioneFlusso_rse_rsi
            cmd.Parameters.Add(New SqlCeParameter("@_c35", SqlDbType.Float)).Value = Me.VelocitaVento_rse_rsi
            cmd.Parameters.Add(New SqlCeParameter("@_c36", SqlDbType.Bit)).Value = Me.Rinnovabile
            cmd.Parameters.Add(New SqlCeParameter("@_c37", SqlDbType.Float)).Value = Me.IndiceRiciclo
            cmd.Parameters.Add(New SqlCeParameter("@_c38", SqlDbType.Float)).Value = Me.IndiceRiciclabilità
            cmd.Parameters.Add(New SqlCeParameter("@_c39", SqlDbType.Bit)).Value = Me.Rivestimento
            cmd.Parameters.Add(New SqlCeParameter("@_c40", SqlDbType.Int)).Value = Me.DistanzaProduzione
            cmd.Parameters.Add(New SqlCeParameter("@_c41", SqlDbType.Int)).Value = Me.IdMaster
            cmd.Parameters.Add(New SqlCeParameter("@_c42", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Autore, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c43", SqlDbType.NVarChar)).Value = Me.GUID
            cmd.Parameters.Add(New SqlCeParameter("@_c44", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Programma, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c45", SqlDbType.Bit)).Value = Me.Visibile
            cmd.Parameters.Add(New SqlCeParameter("@_c46", SqlDbType.Bit)).Value = Me.Bloccato
            cmd.Parameters.Add(New SqlCeParameter("@_c47", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.RicavatoDa, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c48", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Percorso, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c49", SqlDbType.Bit)).Value = Me.Cloud
            cmd.Parameters.Add(New SqlCeParameter("@_c50", SqlDbType.Bit)).Value = Me.Riciclato
            cmd.Parameters.Add(New SqlCeParameter("@_c51", SqlDbType.Bit)).Value = Me.Riciclabile
            cmd.Parameters.Add(New SqlCeParameter("@_c52", SqlDbType.Bit)).Value = Me.Strutturale
            ' The enum is stored as its integer value; see CATEGORIA_CAM for why that value must
            ' stay stable.
            cmd.Parameters.Add(New SqlCeParameter("@_c53", SqlDbType.Int)).Value = CType(Me.CategoriaCAM, Integer)
            cmd.Parameters.Add(New SqlCeParameter("@_c54", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.fileEPD, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c55", SqlDbType.Float)).Value = Me.RigiditàDinamica
            ' Bound through the public getter, so an empty alternative name is stored as Nome.
            cmd.Parameters.Add(New SqlCeParameter("@_c56", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.DescrizioneAlternativa, False)

            cmd.Parameters.Add(New SqlCeParameter("@_c57", SqlDbType.Bit)).Value = Me.Sync
            cmd.Parameters.Add(New SqlCeParameter("@_c58", SqlDbType.Int)).Value = Me.IDCasaClima

        End Sub

        ''' <summary>
        ''' Scrive dati sul DBsqlCE
        ''' </summary>
        ''' <param name="nomeDB">DB al quale scrivere i dati</param>
        ''' <param name="CercaConGUID">Cerca il materiale da sovrascrivere tramite il GUID per l'operazione di UPDATE</param>
        ''' <param name="NonAggiornareData">Non aggiorna la data di modifica</param>
        ''' <param name="connection">Connessione da utilizare base non va nothing sarà quella del database</param>
        ''' <returns>True se l'operazione va a buon fine</returns>
        ''' <remarks></remarks>
        Public Overloads Function writeOnDB(ByVal nomeDB As String, Optional ByVal CercaConGUID As Boolean = False, Optional ByVal nonmodificaredata As Boolean = False, Optional connection As SqlCeConnection = Nothing) As Boolean
            ' Wraps the connection overload. When no connection is given it opens a write
            ' connection and performs the write. If the write returns id 0 without error, it gives
            ' the row MAX(IdMateriale)+1, located by GUID. It returns False for an unusable
            ' connection, a write error or an exception here, and True otherwise, with Me.Id set
            ' to the final id.
            Dim _sql As String = "", _return As Integer
            Dim closeConnection As Boolean

            If connection Is Nothing Then
                ' Uses getConnectionWrite, whereas the read methods in this class use
                ' getConnection.
                connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
                closeConnection = True
            End If

            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Return False
            End If

            Dim res As Boolean = True
            ' This command serves only the MAX/UPDATE step; the write itself runs on its own
            ' command inside the other overload.
            Using command As SqlCeCommand = connection.CreateCommand()
                Try
                    _return = writeOnDB(connection, CercaConGUID, nonmodificaredata)
                    ' A Return inside Try still passes through Finally, so an owned connection is
                    ' closed on this path too.
                    If pErroreScrittura Then Return False

                    ' A zero result without error means the row was written but its id could not
                    ' be read back by GUID.
                    If _return = 0 Then
                        Dim _maxid As Integer
                        ' Example: with a highest IdMateriale of 41 the row gets 42. On an empty
                        ' table MAX is NULL, read as 0, so the first row gets 1.
                        command.CommandText = "SELECT MAX(IdMateriale) as MassimoID FROM Materiali"
                        Dim rs As SqlCeDataReader = command.ExecuteReader()
                        If rs.Read Then
                            If IsDBNull(rs(0)) Then
                                _maxid = 0
                            Else
                                _maxid = rs(0)
                            End If
                            _maxid = _maxid + 1
                        End If
                        rs.Close()
                        If _maxid > 0 Then
                            ' The row is found by GUID, so exactly one row receives the id only
                            ' when the material's GUID is non-empty and no other row shares it.
                            command.CommandText = "UPDATE Materiali SET [IdMateriale]=@_id WHERE [GUID]=@_g"
                            command.Parameters.Add(New SqlCeParameter("@_id", SqlDbType.Int)).Value = _maxid
                            command.Parameters.Add(New SqlCeParameter("@_g", SqlDbType.NVarChar)).Value = Me.GUID
                            command.ExecuteNonQuery()
                        End If
                        ' Me.Id takes the assigned id, so afterwards the object matches the stored
                        ' row.
                        Me.Id = _maxid
                        Return res
                    End If

                    Me.Id = _return
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                    res = False
                Finally

                    If closeConnection Then connection.Close()
                End Try
            End Using

            Return res
        End Function

        ''' <summary>
        ''' Torna il valore della resistenza termica del mtaeriale in m²K/W sulla base spessore sempre in m
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.ComponentModel.Browsable(False)>
        Public ReadOnly Property R() As Double
            Get
                Dim _R As Double
                ' Example: Lambda 0.5 W/mK and Spessore 200 give 1/0.5 = 2, times 200 = 400,
                ' divided by 1000 = 0.4 m²K/W. For Tipo 0 the thickness is ignored and R is just
                ' 1/Lambda, so 25 gives 0.04. Because the division is floating-point, a Lambda of
                ' 0 yields infinity rather than an exception.
                _R = 1 / Lambda

                If Me.Tipo <> 0 Then
                    'Grandezza Lineare
                    _R *= Me.Spessore
                    ' Spessore is held in millimetres (the captions print it with "mm"), hence the
                    ' division by 1000.
                    _R /= 1000
                End If

                Return _R
            End Get
        End Property
        ''' <summary>
        ''' Clona il materiale corrente
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Builds a new Materiale through the parameterless constructor and copies members one
            ' by one. Members not listed keep that constructor's values, among them Visibile,
            ' Programma, Autore, RicavatoDa, the emissivities, the _rse_rsi values and the
            ' alternative description, which therefore reads as Nome.
            Dim _Materiale As New Materiale
            _Materiale.Id = Me.Id
            _Materiale.IDCasaClima = Me.IDCasaClima
            _Materiale.IdMaster = Me.IdMaster
            _Materiale.IdWEB = Me.IdWEB
            _Materiale.Tag = Me.Tag
            _Materiale.ViscositaDinamica = Me.ViscositaDinamica
            _Materiale.Bloccato = Me.Bloccato
            _Materiale.Capacita = Me.Capacita
            _Materiale.Spessore = Me.Spessore
            _Materiale.Categoria = Me.Categoria
            _Materiale.Tipo = Me.Tipo
            _Materiale.Codice = Me.Codice
            _Materiale.ColoreFill = Me.ColoreFill
            _Materiale.ColoreLinea = Me.ColoreLinea
            _Materiale.Costo = Me.Costo
            _Materiale.DeltaA = Me.DeltaA
            _Materiale.DeltaU = Me.DeltaU
            _Materiale.Immagine = Me.Immagine
            _Materiale.Lambda = Me.Lambda
            _Materiale.LambdaM = Me.LambdaM
            _Materiale.M = Me.M
            _Materiale.Nome = Me.Nome
            _Materiale.Norma = Me.Norma
            _Materiale.Note = Me.Note
            _Materiale.Preferito = Me.Preferito
            _Materiale.Produttore = Me.Produttore
            _Materiale.Protetto = Me.Protetto
            _Materiale.Ro = Me.Ro
            _Materiale.Simbolo = Me.Simbolo
            _Materiale.SimboloExt = Me.SimboloExt
            _Materiale.Spessore = Me.Spessore
            _Materiale.TipoFill = Me.TipoFill
            _Materiale.IndiceRiciclabilità = Me.IndiceRiciclabilità
            _Materiale.IndiceRiciclo = Me.IndiceRiciclo
            _Materiale.Strutturale = Me.Strutturale
            _Materiale.Riciclato = Me.Riciclato
            _Materiale.Riciclabile = Me.Riciclabile
            _Materiale.Rinnovabile = Me.Rinnovabile
            _Materiale.DistanzaProduzione = Me.DistanzaProduzione
            _Materiale.Rivestimento = Me.Rivestimento
            _Materiale.CategoriaCAM = Me.CategoriaCAM
            _Materiale.fileEPD = Me.fileEPD
            _Materiale.UnitàCosto = Me.UnitàCosto
            _Materiale.dataModifica = Me.dataModifica
            ' The GUID is copied, not renewed, so writing the clone with CercaConGUID updates the
            ' original's row instead of adding a new one.
            _Materiale.GUID = Me.GUID
            _Materiale.Cloud = Me.Cloud
            _Materiale.RigiditàDinamica = Me.RigiditàDinamica
            _Materiale.Sync = Me.Sync
            _Materiale.Percorso = Me.Percorso

            Return _Materiale
        End Function

        ''' <summary>
        ''' format and formatProvider are ignored; Lambda gets three decimals in the current
        ''' culture. Example: Nome "EPS", Lambda 0.035 and Spessore 80 give "EPS - ʎ=0.035 W/mK -
        ''' s=80 mm", with a decimal comma under an Italian culture. A Spessore of 0 drops the
        ''' thickness part.
        ''' </summary>
        Public Overloads Function ToString(ByVal format As String, ByVal formatProvider As System.IFormatProvider) As String Implements System.IFormattable.ToString
            Dim _Ret As String = ""
            _Ret = Nome & " - ʎ=" & Lambda.ToString("0.000") & " W/mK"

            If Spessore <> 0 Then
                _Ret &= " - s=" & Spessore.ToString("0") & " mm"
            End If

            Return _Ret
        End Function

        ''' <summary>
        ''' Expects text as ToXML produces it, whose first node is the Materiale element; Read
        ''' positions the reader there and ReadXml does the rest. Setting XmlResolver to Nothing
        ''' stops the reader from resolving external resources such as a DTD. Any error, including
        ''' malformed XML, is swallowed and may leave the object partly filled.
        ''' </summary>
        Public Sub FromXML(ByVal xml As String)
            On Error Resume Next
            Dim reader As New System.Xml.XmlTextReader(New System.IO.StringReader(xml))
            reader.XmlResolver = Nothing
            reader.Read()
            ReadXml(reader)
            reader.Close()
        End Sub

        ''' <summary>
        ''' Writes through WriteXml into a MemoryStream via a UTF-8 StreamWriter, then reads the
        ''' text back. No XML declaration is produced, so the result starts directly with the
        ''' Materiale element. On any error the function returns the empty string it was initialised
        ''' with.
        ''' </summary>
        Public Function ToXML() As String
            On Error Resume Next
            ToXML = ""
            Dim stream As New System.IO.MemoryStream
            Using writer As New System.IO.StreamWriter(stream)
                Dim xtw As New System.Xml.XmlTextWriter(writer)
                WriteXml(xtw)
                ' Both writers buffer their output, so the flush must come before rewinding the
                ' stream; without it the read-back would miss the buffered text.
                xtw.Flush()
                stream.Position = 0
                Dim sr As New System.IO.StreamReader(stream)
                ToXML = sr.ReadToEnd()
            End Using
        End Function

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            ' No schema is supplied; the format is defined only by WriteXml and ReadXml.
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads one Materiale element: attributes first, then child elements in exactly the order
        ''' WriteXml writes them. Elements that WriteXml always emits are read unconditionally.
        ''' Optional ones are read only when the current node carries their name, so an absent one
        ''' is stepped over. On Error Resume Next swallows errors.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            pDescrizioneAlternativa = ""

            ' A reader still before its first node has an empty Name; MoveToContent advances it to
            ' the root element.
            If reader.Name = "" Then reader.MoveToContent()
            If reader.Name = "Materiale" Then
                ' For optional attributes, MoveToAttribute tests presence. An absent one resets
                ' the value (Codice to "", Id to 0, the flags to False) instead of keeping it,
                ' while an absent GUID keeps the current one.
                Me.Nome = reader.GetAttribute("Nome")
                If reader.MoveToAttribute("NomeAlt") Then pDescrizioneAlternativa = reader.GetAttribute("NomeAlt")
                If reader.MoveToAttribute("Codice") Then
                    Me.Codice = reader.GetAttribute("Codice")
                Else
                    Me.Codice = ""
                End If
                If reader.MoveToAttribute("Id") Then
                    ' Id arrives as text and is converted with CType. A value that cannot be
                    ' converted raises an error that On Error Resume Next skips, leaving Id
                    ' unchanged.
                    Me.Id = CType(reader.GetAttribute("Id"), Integer)
                Else
                    Me.Id = 0
                End If
                If reader.MoveToAttribute("GUID") Then
                    Me.GUID = reader.GetAttribute("GUID")
                End If

                If reader.MoveToAttribute("Protetto") Then
                    Me.Protetto = CType(reader.GetAttribute("Protetto"), Boolean)
                Else
                    Me.Protetto = False
                End If
                If reader.MoveToAttribute("Bloccato") Then
                    Me.Bloccato = CType(reader.GetAttribute("Bloccato"), Boolean)
                Else
                    Me.Bloccato = False
                End If
                If reader.MoveToAttribute("Preferito") Then
                    Me.Preferito = CType(reader.GetAttribute("Preferito"), Boolean)
                Else
                    Me.Preferito = False
                End If
                ' Read without a presence check because WriteXml always writes this attribute.
                Me.dataModifica = CType(reader.GetAttribute("dataModifica"), Date)
                If reader.MoveToAttribute("Programma") Then
                    Me.Programma = reader.GetAttribute("Programma")
                Else
                    Me.Programma = ""
                End If
                If reader.MoveToAttribute("Autore") Then
                    Me.Autore = reader.GetAttribute("Autore")
                Else
                    Me.Autore = ""
                End If
                If reader.MoveToAttribute("Cloud") Then
                    Me.Cloud = reader.GetAttribute("Cloud")
                Else
                    Me.Cloud = False
                End If

                ' ReadStartElement first returns the reader from the attribute it was left on to
                ' the owning element, then steps into the children.
                reader.ReadStartElement("Materiale")
                ' categoria and tipo must be the first two children, since ReadElementString fails
                ' when the current element has another name.
                Me.Categoria = reader.ReadElementString("categoria")
                Me.Tipo = reader.ReadElementString("tipo")
                ' The lower-case produttore is the early optional element; a capitalised
                ' Produttore follows further down. XML names are case-sensitive, so each is
                ' checked separately, and since WriteXml writes both with the same value, the
                ' result is the same either way.
                If reader.Name = "produttore" Then
                    Me.Produttore = reader.ReadElementString("produttore")
                End If
                Me.ColoreFill = reader.ReadElementString("coloreFill")
                Me.ColoreLinea = reader.ReadElementString("coloreLinea")
                Me.TipoFill = reader.ReadElementString("tipoFill")
                Me.Simbolo = reader.ReadElementString("simbolo")
                Me.Norma = reader.ReadElementString("norma")
                ' Numbers are parsed with Val, which always reads a dot as the decimal separator,
                ' matching Str in WriteXml. For example, 0.035 is written as ".035" and reads back
                ' as 0.035 under any culture, whereas a text such as "0,035" would stop at the
                ' comma and give 0.
                Me.Lambda = Val(reader.ReadElementString("lambda"))
                Me.Ro = Val(reader.ReadElementString("ro"))
                Me.DeltaA = Val(reader.ReadElementString("deltaa"))
                Me.DeltaU = Val(reader.ReadElementString("deltau"))
                Me.MuA = Val(reader.ReadElementString("Mua"))
                Me.MuU = Val(reader.ReadElementString("Muu"))
                Me.LambdaM = Val(reader.ReadElementString("LambdaM"))
                ' These and the optional elements that follow up to fileEPD appear only when
                ' non-zero, True or non-empty, so when one is absent the object keeps its current
                ' value.
                If reader.Name = "EpsilonInterno" Then Me.EpsilonInterno = Val(reader.ReadElementString("EpsilonInterno"))
                If reader.Name = "EpsilonEsterno" Then Me.EpsilonEsterno = Val(reader.ReadElementString("EpsilonEsterno"))

                If reader.Name = "m" Then Me.M = Val(reader.ReadElementString("m"))
                If reader.Name = "Capacita" Then Me.Capacita = Val(reader.ReadElementString("Capacita"))
                ' Spessore is overwritten only when present, so reading a material written with
                ' thickness 0 keeps the target object's current thickness.
                If reader.Name = "spessore" Then Me.Spessore = Val(reader.ReadElementString("spessore"))
                If reader.Name = "costo" Then Me.Costo = Val(reader.ReadElementString("costo"))

                If reader.Name = "immagine" Then
                    Me.Immagine = reader.ReadElementString("immagine")
                End If
                If reader.Name = "note" Then
                    Me.Note = reader.ReadElementString("note")
                End If
                If reader.Name = "ViscositaDinamica" Then
                    Me.ViscositaDinamica = Val(reader.ReadElementString("ViscositaDinamica"))
                End If
                If reader.Name = "Riciclo" Then
                    Me.IndiceRiciclo = Val(reader.ReadElementString("Riciclo"))
                End If
                If reader.Name = "Riciclabile" Then
                    Me.IndiceRiciclabilità = Val(reader.ReadElementString("Riciclabile"))
                End If
                If reader.Name = "Rinnovabile" Then
                    ' Booleans travel as their text form ("True") and are converted back
                    ' implicitly on assignment.
                    Me.Rinnovabile = reader.ReadElementString("Rinnovabile")
                End If
                If reader.Name = "Rivestimento" Then
                    Me.Rivestimento = reader.ReadElementString("Rivestimento")
                End If
                If reader.Name = "DistanzaProduzione" Then
                    Me.DistanzaProduzione = reader.ReadElementString("DistanzaProduzione")
                End If
                If reader.Name = "idMaster" Then
                    Me.IdMaster = reader.ReadElementString("idMaster")
                End If

                If reader.Name = "IdWEB" Then
                    Me.IdWEB = reader.ReadElementString("IdWEB")
                End If

                If reader.Name = "Produttore" Then
                    Me.Produttore = reader.ReadElementString("Produttore")
                End If
                If reader.Name = "UnitàCosto" Then
                    Me.UnitàCosto = reader.ReadElementString("UnitàCosto")
                End If

                If reader.Name = "RicavatoDa" Then
                    Me.RicavatoDa = reader.ReadElementString("RicavatoDa")
                End If

                If reader.Name = "Strutturale" Then
                    Me.Strutturale = reader.ReadElementString("Strutturale")
                End If

                If reader.Name = "Riciclato" Then
                    Me.Riciclato = reader.ReadElementString("Riciclato")
                End If

                If reader.Name = "Riciclabilita" Then
                    Me.Riciclabile = reader.ReadElementString("Riciclabilita")
                End If

                If reader.Name = "CategoriaCAM" Then
                    ' CategoriaCAM arrives as an integer string, and CType turns it into the enum
                    ' value without a range check.
                    Me.CategoriaCAM = CType(reader.ReadElementString("CategoriaCAM"), CATEGORIA_CAM)
                End If

                If reader.Name = "fileEPD" Then
                    Me.fileEPD = reader.ReadElementString("fileEPD")
                End If

                ' From here on, an absent element resets the member to its default (0, False or
                ' "") instead of keeping the current value as the earlier optional elements do.
                If reader.Name = "rig" Then
                    Me.RigiditàDinamica = Val(reader.ReadElementString("rig"))
                Else
                    Me.RigiditàDinamica = 0
                End If

                If reader.Name = "sync" Then
                    Me.Sync = reader.ReadElementString("sync")
                Else
                    Me.Sync = False
                End If
                If reader.Name = "Percorso" Then
                    Me.Percorso = reader.ReadElementString("Percorso")
                Else
                    Me.Percorso = ""
                End If

                If reader.Name = "IDCasaClima" Then
                    ' An absent IDCasaClima means 0, so IsMaterialeCasaClima then reads False.
                    Me.IDCasaClima = reader.ReadElementString("IDCasaClima")
                Else
                    Me.IDCasaClima = 0
                End If

                ' Consumes the closing Materiale tag, leaving the reader on whatever follows it.
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes one Materiale element: identity and status as attributes, then data as child
        ''' elements in the fixed order ReadXml expects. categoria through LambdaM, and
        ''' CategoriaCAM, are always written; everything else is omitted when zero, False or empty,
        ''' so on reading a zero value and an absent one behave the same.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("Materiale")

            writer.WriteAttributeString("Nome", Nome)
            If pDescrizioneAlternativa <> "" Then writer.WriteAttributeString("NomeAlt", pDescrizioneAlternativa)
            If Codice <> "" Then writer.WriteAttributeString("Codice", Codice)
            ' Attributes are also skipped for default values, and ReadXml's resets to 0, False or
            ' "" restore exactly those defaults.
            If Id <> 0 Then writer.WriteAttributeString("Id", Id)
            If GUID <> "" Then writer.WriteAttributeString("GUID", GUID)

            If Protetto Then writer.WriteAttributeString("Protetto", Me.Protetto)
            If Bloccato Then writer.WriteAttributeString("Bloccato", Me.Bloccato)
            If Preferito Then writer.WriteAttributeString("Preferito", Me.Preferito)

            ' Always written, which is why ReadXml reads it without a presence check.
            writer.WriteAttributeString("dataModifica", Me.dataModifica)

            If Programma <> "" Then writer.WriteAttributeString("Programma", Me.Programma)
            If Autore <> "" Then writer.WriteAttributeString("Autore", Me.Autore)
            If Cloud Then writer.WriteAttributeString("Cloud", Me.Cloud)

            writer.WriteElementString("categoria", Categoria)
            writer.WriteElementString("tipo", Tipo)
            ' produttore here and Produttore further down carry the same value; both are kept
            ' because ReadXml looks for each at its own position.
            If Me.Produttore <> "" Then writer.WriteElementString("produttore", Me.Produttore)
            writer.WriteElementString("coloreFill", ColoreFill)
            writer.WriteElementString("coloreLinea", ColoreLinea)
            writer.WriteElementString("tipoFill", TipoFill)
            writer.WriteElementString("simbolo", Simbolo)
            writer.WriteElementString("norma", Norma)
            ' Str always writes a dot as the decimal separator and adds a leading space to
            ' non-negative numbers, hence the Trim: 0.035 becomes " .035" and then ".035".
            writer.WriteElementString("lambda", Str(Lambda).Trim)
            writer.WriteElementString("ro", Str(Ro).Trim)
            writer.WriteElementString("deltaa", Str(DeltaA).Trim)
            writer.WriteElementString("deltau", Str(DeltaU).Trim)
            writer.WriteElementString("Mua", Str(MuA).Trim)
            writer.WriteElementString("Muu", Str(MuU).Trim)
            writer.WriteElementString("LambdaM", Str(LambdaM).Trim)
            If Me.EpsilonInterno <> 0 Then writer.WriteElementString("EpsilonInterno", Str(Me.EpsilonInterno).Trim)
            If Me.EpsilonEsterno <> 0 Then writer.WriteElementString("EpsilonEsterno", Str(Me.EpsilonEsterno).Trim)

            If Me.M <> 0 Then writer.WriteElementString("m", Str(M).Trim)
            If Me.Capacita <> 0 Then writer.WriteElementString("Capacita", Str(Me.Capacita).Trim)
            If Me.Spessore <> 0 Then writer.WriteElementString("spessore", Str(Me.Spessore).Trim)
            If Me.Costo <> 0 Then writer.WriteElementString("costo", Str(Me.Costo).Trim)

            If Me.Immagine <> "" Then writer.WriteElementString("immagine", Me.Immagine)
            If Note <> "" Then writer.WriteElementString("note", Note)

            If Me.ViscositaDinamica <> 0 Then
                writer.WriteElementString("ViscositaDinamica", Str(Me.ViscositaDinamica).Trim)
            End If
            If Me.IndiceRiciclo <> 0 Then
                writer.WriteElementString("Riciclo", Str(Me.IndiceRiciclo).Trim)
            End If
            If Me.IndiceRiciclabilità <> 0 Then
                writer.WriteElementString("Riciclabile", Str(IndiceRiciclabilità).Trim)
            End If
            If Me.Rinnovabile Then
                writer.WriteElementString("Rinnovabile", Me.Rinnovabile)
            End If
            If Me.Rivestimento Then
                writer.WriteElementString("Rivestimento", Me.Rivestimento)
            End If
            If Me.DistanzaProduzione <> 0 Then
                writer.WriteElementString("DistanzaProduzione", CStr(Me.DistanzaProduzione))
            End If
            If Me.IdMaster <> 0 Then
                writer.WriteElementString("idMaster", CStr(Me.IdMaster))
            End If
            If Me.IdWEB <> 0 Then
                writer.WriteElementString("IdWEB", CStr(IdWEB))
            End If

            If Me.Produttore <> "" Then
                writer.WriteElementString("Produttore", Me.Produttore)
            End If
            If Me.UnitàCosto <> "" Then
                writer.WriteElementString("UnitàCosto", Me.UnitàCosto)
            End If
            If Me.RicavatoDa <> "" Then
                writer.WriteElementString("RicavatoDa", Me.RicavatoDa)
            End If

            If Me.Strutturale Then
                writer.WriteElementString("Strutturale", Me.Strutturale)
            End If

            If Me.Riciclato Then
                writer.WriteElementString("Riciclato", Me.Riciclato)
            End If

            If Me.Riciclabile Then
                writer.WriteElementString("Riciclabilita", Me.Riciclabile)
            End If

            ' Always written as the enum's integer value, even for the default Altro (23).
            writer.WriteElementString("CategoriaCAM", CStr(CInt(Me.CategoriaCAM)))

            If Me.fileEPD <> "" Then
                writer.WriteElementString("fileEPD", Me.fileEPD)
            End If

            If Me.RigiditàDinamica <> 0 Then
                ' Written without Trim; Val on the reading side skips the leading space.
                writer.WriteElementString("rig", Str(Me.RigiditàDinamica))
            End If

            If Me.Sync Then
                writer.WriteElementString("sync", Me.Sync)
            End If

            If Me.Percorso <> "" Then
                writer.WriteElementString("Percorso", Me.Percorso)
            End If
            ' Only positive ids are written, consistent with IsMaterialeCasaClima.
            If Me.IDCasaClima > 0 Then
                writer.WriteElementString("IDCasaClima", Me.IDCasaClima)
            End If

            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Prepares a material as the given author's own. It ensures a GUID, clears the protection
        ''' and lock flags, sets Programma from ProgressivoProgramma, fixes the line and fill
        ''' colours to black and gray, and zeroes viscosity, Rivestimento, production distance,
        ''' IdMaster, the emissivities, the _rse_rsi values and Cloud. Thermal and CAM data, Nome,
        ''' Tipo and IdWEB are left as they are.
        ''' </summary>
        Public Overloads Sub Normalizza(ByVal _Autore As String)
            On Error Resume Next

            ' An existing GUID is kept, so the normalised material still matches its row when
            ' written with CercaConGUID.
            If Me.GUID = "" Then Me.GUID = System.Guid.NewGuid.ToString

            Me.ColoreLinea = System.Drawing.Color.Black.ToArgb
            Me.Visibile = True
            Me.Bloccato = False
            ' Example: if ProgressivoProgramma returns 9, Programma becomes "EpiX9", replacing
            ' New_Comune's literal.
            Me.Programma = "EpiX" & TERMOLOG.Strumenti.Programma.ProgressivoProgramma().ToString
            Me.RicavatoDa = ""
            Me.Autore = _Autore
            Me.Protetto = False
            Me.ColoreFill = System.Drawing.Color.Gray.ToArgb

            Me.ViscositaDinamica = 0

            'Le impostazioni successive sono prese in carico dal
            'caricamento della struttura dB
            Me.Rivestimento = False
            Me.DistanzaProduzione = 0
            Me.IdMaster = 0

            Me.Epsilon_rse_rsi = 0
            Me.EpsilonEsterno = 0
            Me.EpsilonInterno = 0

            Me.tm_rse_rsi = 0
            Me.cmbDirezioneFlusso_rse_rsi = 0
            Me.VelocitaVento_rse_rsi = 0
            Me.Cloud = False

        End Sub

        ''' <summary>
        ''' Crea un file XML che rappresenta il materiale in uso nella definizione di CENED 2.0
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ToXML_Cened20(ByVal nomefilexmlIN As String)
            ' Builds a fixed request document naming the Materiali service with a single input
            ' argument, codiceMateriale, set to Codice. The document is written to nomefilexmlIN,
            ' replacing any existing file; errors are swallowed.
            On Error Resume Next
            Dim _string As New System.Text.StringBuilder

            _string.AppendLine("<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "UTF-8" & Chr(34) & "?>")
            _string.AppendLine("<s:servizio xmlns:s=" & Chr(34) & "http://www.cened.it/cenedplus2/servizi" & Chr(34) & " nome=" & Chr(34) & "Materiali" & Chr(34) & ">")
            'Scrivo gli input
            _string.AppendLine("<s:input>")
            _string.AppendLine("<s:argomento nome=" & Chr(34) & "codiceMateriale" & Chr(34) & " valore=" & Chr(34) & Me.Codice & Chr(34) & "/>")
            _string.AppendLine("</s:input>")
            _string.AppendLine("</s:servizio>")
            ' File.WriteAllText writes UTF-8, which agrees with the encoding named in the
            ' declaration line.
            IO.File.WriteAllText(nomefilexmlIN, _string.ToString)
        End Sub

        ''' <summary>
        ''' Derives a CENED type code from Tipo: 0 gives 2, any isIntercapedine code gives 3, Tipo
        ''' 34 gives 4, and any other Tipo gives 1. Example: Tipo 28 returns 3, Tipo 5 returns 1.
        ''' </summary>
        Public Function CENED20_Tipo() As Integer
            On Error Resume Next
            Select Case Me.Tipo
                Case 0
                    Return 2
            End Select

            ' Reached only for a non-zero Tipo. The isIntercapedine codes and Tipo 34 do not
            ' overlap, so the order of these two tests does not affect the result.
            If Me.isIntercapedine Then
                Return 3
            ElseIf Me.isTerreno Then
                Return 4
            Else
                Return 1
            End If

        End Function

        ''' <summary>
        ''' Inverse of CENED20_Tipo, but lossy: 3 always becomes Tipo 27 and 1 becomes Tipo 1,
        ''' whatever the original was. Values other than 1 to 4 leave Tipo unchanged.
        ''' </summary>
        Public Sub From_CENED20_Tipo(ByVal valore As Integer)
            Select Case valore
                Case 1
                    Me.Tipo = valore
                Case 2
                    Me.Tipo = 0
                Case 3
                    Me.Tipo = 27
                Case 4
                    Me.Tipo = 34
            End Select
        End Sub

        ''' <summary>
        ''' Sets Categoria to a fixed label, whatever CENED category number the material had.
        ''' </summary>
        Public Sub From_CENED20_Categoria()
            Me.Categoria = "Materiale CENED 2.0"
        End Sub

        ''' <summary>
        ''' Maps Tipo to a CENED category number case by case, with several codes sharing a category
        ''' (1, 25 and 30 all give 7). Codes that have an empty Case, and any Tipo not listed, leave
        ''' the Select without returning and end at the final Return 1.
        ''' </summary>
        Public Function CENED20_Categoria() As Integer
            Select Case Me.Tipo
                Case 0 : Return 16
                Case 1 : Return 7
                Case 2 : Return 12
                Case 3 : Return 17
                Case 4 : Return 17
                Case 5 : Return 4
                Case 6 : Return 10
                Case 7 : Return 9
                Case 8 : Return 2
                Case 9 : Return 13
                Case 10 : Return 1
                Case 12 : Return 3
                Case 13 : Return 5
                Case 15 : Return 11
                Case 16 : Return 9
                Case 17 : Return 14
                Case 18 : Return 18
                Case 19 : Return 15
                Case 21 : Return 11
                Case 22 : Return 5
                Case 23 : Return 15
                Case 25 : Return 7
                Case 27 : Return 6
                Case 30 : Return 7
                Case 31 : Return 14
                Case 32 : Return 15
                Case 33 : Return 15
                Case 34 : Return 17
                Case 35 : Return 9
                Case 36 : Return 17
                Case 37 : Return 2
                Case 102 : Return 6
                Case 103 : Return 6

                Case 20 : Return 1
                Case 24 : Return 1
                Case 99 : Return 1
                Case 101 : Return 1
                ' An empty Case exits the Select without returning a value, so these codes also
                ' end with 1.
                Case 11 'Vuoto
                Case 14 'Vuoto
                Case 26 'Vuoto
                Case 28 'Vuoto
                Case 29 'Vuoto
                Case 100 'Vuoto
            End Select

            Return 1
        End Function
    End Class
End Namespace
