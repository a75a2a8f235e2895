' Serializes one Struttura into a compact XML element and builds deep copies by writing that XML
' to a file and reading it back. WriteXml emits a single S element whose children have short
' names. Most children appear only when their value differs from a default such as zero, empty
' text, False or a chosen enum member, so a reader must supply those defaults for absent elements.
' Copia chains WriteXml, a temporary file and ReadXml, and Clone goes through Copia, so a copy
' holds only what survives that round trip. The nested enums give the numeric codes and labels
' used for alignment, insertion point, interior colour and object kind.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Xml.Serialization
Imports ProtoBuf
Imports System.IO
Imports System.Xml
Imports Newtonsoft.Json

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi

Namespace ElementiGrafici

    Partial Public Class Struttura
        Implements ICloneable

        ''' <summary>
        ''' Writes this structure as one S element on the given writer, with child elements in the
        ''' fixed order of the statements below; Grafica and Proprietà write their own output nested
        ''' inside S at the points where they are called. Numbers pass through two paths:
        ''' Str(...).Trim always uses a period as decimal separator, while values handed straight to
        ''' WriteElementString go through VB's implicit string conversion and follow the current
        ''' culture.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter)
            ' With Resume Next, a statement that throws is skipped and writing goes on with the
            ' next one, so one failing member leaves its element out without stopping the rest of
            ' S.
            On Error Resume Next
            ' Every child name below is kept short to keep the file small, so the names have to
            ' match exactly what ReadXml looks for.
            writer.WriteStartElement("S")
            ' The identifier, code, type and thickness elements are written unconditionally, so
            ' they are present even when empty or zero.
            writer.WriteElementString("g", Me.GUID)

            ' Empty text fields are left out entirely, so a missing g2 element stands for an empty
            ' GUIDIFC.
            If Me.GUIDIFC <> "" Then writer.WriteElementString("g2", Me.GUIDIFC)
            writer.WriteElementString("c", Me.Codice)
            ' The c2x and c2y offsets, the border flag and the alignment are written only together
            ' with a non-empty CodiceDb; with an empty CodiceDb, none of the c2 group appears.
            If Me.CodiceDb <> "" Then
                writer.WriteElementString("c2", Me.CodiceDb)
                writer.WriteElementString("c2x", Str(Me.CodiceDb_dx).Trim)
                writer.WriteElementString("c2y", Str(Me.CodiceDb_dy).Trim)
                If Me.CodiceDb_Bordo Then writer.WriteElementString("c2b", Str(Me.CodiceDb_dy).Trim)
                ' MiddleCenter is the omitted default, so a reader that finds no c2a must assume
                ' MiddleCenter.
                If Me.CodiceDb_Allineamento <> ContentAlignment.MiddleCenter Then writer.WriteElementString("c2a", Str(Me.CodiceDb_Allineamento).Trim)
            End If


            writer.WriteElementString("t", Me.Tipo)
            writer.WriteElementString("s", Me.Spessore)
            ' Booleans are written only when True, and through implicit conversion, so the text is
            ' "True"; absence means False.
            If Me.Tramezzo Then writer.WriteElementString("tr", Me.Tramezzo)

            'Grafica
            Me.Grafica.WriteXml(writer)

            ' From here on, numeric fields equal to zero are left out, so a missing element stands
            ' for 0, e.g. Lunghezza = 0 yields no l element while Lunghezza = 4.5 yields one.
            If Me.idDb <> 0 Then writer.WriteElementString("i", Me.idDb)
            If Me.idSopra <> "" Then writer.WriteElementString("i1", Me.idSopra)
            If Me.idSotto <> "" Then writer.WriteElementString("i2", Me.idSotto)
            If Me.Lunghezza <> 0 Then writer.WriteElementString("l", Me.Lunghezza)
            If Me.H <> 0 Then writer.WriteElementString("h", Me.H)
            If Me.Hnetta <> 0 Then writer.WriteElementString("hn", Me.Hnetta)

            ' Allineamento has no default check and is always written.
            writer.WriteElementString("a", Me.Allineamento)
            If Me.H1 <> 0 Then writer.WriteElementString("H1", Me.H1)
            If Me.H2 <> 0 Then writer.WriteElementString("H2", Me.H2)
            If Me.idZona <> 0 Then writer.WriteElementString("z", Me.idZona)
            If Me.idLocale <> 0 Then writer.WriteElementString("y", Me.idLocale)
            If Me.NonRiscaldata Then writer.WriteElementString("NonRiscaldata", Me.NonRiscaldata)
            If Me.GUIDMadre <> "" Then writer.WriteElementString("gm", Me.GUIDMadre)
            If Me.GUIDLocale <> "" Then writer.WriteElementString("gl", Me.GUIDLocale)
            If Me.GUIDLocaleUtente <> "" Then writer.WriteElementString("glu", Me.GUIDLocaleUtente)
            If Me.DistanzadaP1 <> 0 Then writer.WriteElementString("x", Me.DistanzadaP1)
            If Me.HDaTerra <> 0 Then writer.WriteElementString("hf", Me.HDaTerra)
            If Me.Testo <> "" Then writer.WriteElementString("te", Me.Testo)
            If Me.DimensioniAuto Then writer.WriteElementString("au", Me.DimensioniAuto)
            If Me.Nome <> "" Then writer.WriteElementString("n", Me.Nome)
            If Me.U <> 0 Then writer.WriteElementString("pU", Me.U)
            ' Orientamento is always written; Verso is left out only when it equals the text
            ' "Esterno", so an absent v means "Esterno", not empty.
            writer.WriteElementString("o", Me.Orientamento)
            If Me.Verso <> "Esterno" Then writer.WriteElementString("v", Me.Verso)

            ' The two components of VersoreEsterno are always written, including zeros, and use
            ' culture-dependent conversion because they do not go through Str.
            writer.WriteElementString("px", Me.VersoreEsterno.X)
            writer.WriteElementString("py", Me.VersoreEsterno.Y)

            If Me.TabellaDB <> "" Then writer.WriteElementString("q", Me.TabellaDB)

            If Me.AreaStruttureCircostanti <> 0 Then writer.WriteElementString("pAreaStruttureCircostanti", Me.AreaStruttureCircostanti)

            If Me.VolumeLordo <> 0 Then writer.WriteElementString("pVolumeLordo", Me.VolumeLordo)
            If Me.VolumeNetto <> 0 Then writer.WriteElementString("pVolumeNetto", Me.VolumeNetto)
            If Me.SuperficieLorda <> 0 Then writer.WriteElementString("pSuperficieLorda", Me.SuperficieLorda)
            If Me.SuperficieUtile <> 0 Then writer.WriteElementString("pSuperficieUtile", Me.SuperficieUtile)
            If Me.IDZNR <> 0 Then writer.WriteElementString("IDZNR", Me.IDZNR)
            If Me.NomeZNR <> "" Then writer.WriteElementString("nz", Me.NomeZNR)
            If Me.NonSostituibile Then writer.WriteElementString("pNonSostituibile", Me.NonSostituibile)
            If Me.Magg_Ponte <> 0 Then writer.WriteElementString("ptm", Me.Magg_Ponte)
            If Me.MaggPercPonte <> 0 Then writer.WriteElementString("pMaggPercPonte", Me.MaggPercPonte)
            If Me.Btrg <> 0 Then writer.WriteElementString("pBtrg", Me.Btrg)
            If Me.Amb_Conf_Pav <> 0 Then writer.WriteElementString("pcp", Me.Amb_Conf_Pav)
            If Me.GUIDStrutturaAssociata <> "" Then writer.WriteElementString("ga", Me.GUIDStrutturaAssociata)
            If Me.MisuraManuale Then writer.WriteElementString("pMisuraManuale", Me.MisuraManuale)
            If Me.ValoreManualeUtente <> 0 Then writer.WriteElementString("ay", Me.ValoreManualeUtente)
            If Me.Malata Then writer.WriteElementString("pMalata", Me.Malata)
            If Me.GUIDTermoPAD <> "" Then writer.WriteElementString("pGUIDTermopad", Me.GUIDTermoPAD)
            ' Str puts a leading blank before non-negative numbers, which Trim removes: Str(2.5)
            ' gives " 2.5" and is written as "2.5", while Str(-2.5) is already "-2.5".
            If Me.Altezza <> 0 Then writer.WriteElementString("ph", Str(Me.Altezza).Trim)
            If Me.Larghezza <> 0 Then writer.WriteElementString("pl", Str(Me.Larghezza).Trim)
            If Me.Profondita <> 0 Then writer.WriteElementString("pp", Str(Me.Profondita).Trim)
            ' Rettangolare is compared with 0 and written by implicit conversion, without Str.
            If Me.Rettangolare <> 0 Then writer.WriteElementString("pr", Me.Rettangolare)
            If Me.Angolo <> 0 Then writer.WriteElementString("pn", Str(Me.Angolo).Trim)
            If Me.Note <> "" Then writer.WriteElementString("pNote", Me.Note)
            If Me.AggettiAutomatici Then writer.WriteElementString("aa", Me.AggettiAutomatici)
            If Me.Gamma <> 0 Then writer.WriteElementString("w", Str(Me.Gamma).Trim)
            If Me.Beta <> 0 Then writer.WriteElementString("b", Str(Me.Beta).Trim)

            If Me.GammaManuale <> 0 Then writer.WriteElementString("pGammaManuale", Me.GammaManuale)
            If Me.TipoTetto <> 0 Then writer.WriteElementString("pTipoTetto", Me.TipoTetto)
            If Me.BetaManuale <> 0 Then writer.WriteElementString("pBetaManuale", Me.BetaManuale)

            If Me.AreaSoppalco <> 0 Then writer.WriteElementString("Asopp", Str(Me.AreaSoppalco).Trim)
            If Me.AreaMin1p5 <> 0 Then writer.WriteElementString("Amin1p5", Str(Me.AreaMin1p5).Trim)

            ' Each coordinate is tested on its own, so a point (0, 3.2) writes only pey and a
            ' reader must default pex to 0.
            If Me.PuntoEsterno.X <> 0 Then writer.WriteElementString("pex", Str(Me.PuntoEsterno.X).Trim)
            If Me.PuntoEsterno.Y <> 0 Then writer.WriteElementString("pey", Str(Me.PuntoEsterno.Y).Trim)
            If Me.PuntoMedio.X <> 0 Then writer.WriteElementString("pmx", Str(Me.PuntoMedio.X).Trim)
            If Me.PuntoMedio.Y <> 0 Then writer.WriteElementString("pmy", Str(Me.PuntoMedio.Y).Trim)


            ' pd holds the numeric user-entered alignment and is present only when non-zero,
            ' independently of the finAll choice below.
            If Me.Finestra_Allineamento_UserInput <> 0 Then
                writer.WriteElementString("pd", Str(Me.Finestra_Allineamento_UserInput).Trim)
            End If

            ' USER_INPUT (0) is the omitted default for the window alignment mode, so an absent
            ' finAll means USER_INPUT.
            If Me.Finestra_Allineamento <> E_TIPO_ALLINEAMENTO_FINESTRA.USER_INPUT Then
                writer.WriteElementString("finAll", Me.Finestra_Allineamento)
            End If

            ' The insertion point is always written, even at its zero value.
            writer.WriteElementString("pi", Str(Me.PuntoInserimento).Trim)
            If Me.AreaFinestra <> 0 Then writer.WriteElementString("af", Str(Me.AreaFinestra).Trim)
            If Me.FinestraNonRettangolare Then writer.WriteElementString("an", Me.FinestraNonRettangolare)



            ' The properties object writes its own elements here, between the window fields and
            ' the VersoZNR flag.
            Me.Proprietà.WriteXml(writer)

            ' The ZNR side flag follows the usual pattern and is written only when True.
            If Me.VersoZNR Then writer.WriteElementString("vz", Me.VersoZNR)
            If Me.TipoZNR <> 0 Then writer.WriteElementString("tz", Me.TipoZNR)
            If Me.RadiatoreSx Then writer.WriteElementString("RadiatoreSx", Me.RadiatoreSx)
            If Me.RadiatoreDx Then writer.WriteElementString("RadiatoreDx", Me.RadiatoreDx)

            ' HSotto and HSotto2 are always written, and without Trim, so a non-negative value
            ' keeps the leading blank from Str, e.g. 0 becomes " 0".
            writer.WriteElementString("HSotto", Str(Me.HSotto))
            writer.WriteElementString("HSotto2", Str(Me.HSotto2))
            ' ppo also skips Trim, so a positive PercPonte is stored with a leading blank.
            If Me.PercPonte <> 0 Then writer.WriteElementString("ppo", Str(Me.PercPonte))
            If Me.Tipologia <> "" Then writer.WriteElementString("tl", Me.Tipologia)
            If Me.TipologiaIFC <> "" Then writer.WriteElementString("TipologiaIFC", Me.TipologiaIFC)

            ' H1Netta and H2Netta are the same members as Me.H1Netta and Me.H2Netta; the test and
            ' the written value read the same property.
            If H1Netta <> 0 Then writer.WriteElementString("h3", Str(Me.H1Netta).Trim)
            If H2Netta <> 0 Then writer.WriteElementString("h4", Str(Me.H2Netta).Trim)

            If Me.L_A_Netta <> 0 Then writer.WriteElementString("ll", Str(Me.L_A_Netta).Trim)

            ' Sonda and Escludi are encoded as "1" when True, unlike the other Booleans in S,
            ' which are written as "True".
            If Me.Sonda Then writer.WriteElementString("sn", "1")
            ' Both coordinates are written whenever the point is not (0,0), so (0, 7) writes sn_x
            ' = "0" and sn_y = "7", while (0,0) writes neither.
            If Me.Sonda_Pos <> PointF.Empty Then
                writer.WriteElementString("sn_x", Str(Me.Sonda_Pos.X).Trim)
                writer.WriteElementString("sn_y", Str(Me.Sonda_Pos.Y).Trim)
            End If
            If Me.Escludi Then writer.WriteElementString("xc", "1")

            'dati relativi alla sottospecie
            If Me.GUIDSI_H <> "" Then writer.WriteElementString("GUIDSI_H", Me.GUIDSI_H)
            ' Each sub-type GUID is written only when non-empty, so any combination of the three
            ' may appear.
            If Me.GUIDSI_C <> "" Then writer.WriteElementString("GUIDSI_C", Me.GUIDSI_C)
            If Me.GUIDSI_W <> "" Then writer.WriteElementString("GUIDSI_W", Me.GUIDSI_W)

            ' PonteSoffitto is read without the Me. prefix but is the same member, written as
            ' "True" when set.
            If PonteSoffitto Then writer.WriteElementString("PonteSoffitto", PonteSoffitto)

            If deltaHSopra <> 0 Then writer.WriteElementString("dhs", Str(Me.deltaHSopra).Trim)
            If deltaHSotto <> 0 Then writer.WriteElementString("dhu", Str(Me.deltaHSotto).Trim)

            If Rivestimento_Riflettanza <> 0 Then writer.WriteElementString("rf", Str(Me.Rivestimento_Riflettanza).Trim)
            If Rivestimento_Rugosita <> 0 Then writer.WriteElementString("rg", Str(Me.Rivestimento_Rugosita).Trim)
            If Rivestimento_Specularita <> 0 Then writer.WriteElementString("rs", Str(Me.Rivestimento_Specularita).Trim)

            ' The coating colour is always written through implicit conversion, with no default
            ' check, unlike the other coating values around it.
            writer.WriteElementString("rc", Me.Rivestimento_Colore)
            If LocaleOccupatoRegolarmente Then writer.WriteElementString("lu", Me.LocaleOccupatoRegolarmente)

            If Me.Rivestimento_Superficie <> 0 Then writer.WriteElementString("rs1", Str(Me.Rivestimento_Superficie).Trim)
            If Me.Rivestimento_T <> 0 Then writer.WriteElementString("rs2", Str(Me.Rivestimento_T).Trim)
            If Me.Rivestimento_Avetro <> 0 Then writer.WriteElementString("rs3", Str(Me.Rivestimento_Avetro).Trim)
            If Me.Rivestimento_epsilon <> 0 Then writer.WriteElementString("rs4", Str(Me.Rivestimento_epsilon).Trim)
            If Me.Rivestimento_psi <> 0 Then writer.WriteElementString("rs5", Str(Me.Rivestimento_psi).Trim)
            If Me.FLDm <> 0 Then writer.WriteElementString("rs6", Str(Me.FLDm).Trim)
            If Me.RAI <> 0 Then writer.WriteElementString("rs7", Str(Me.RAI).Trim)
            If Me.Rm <> 0 Then writer.WriteElementString("rs8", Str(Me.Rm).Trim)
            ' rs9 is written by implicit conversion, while rs10 and rs11 use Str without Trim and
            ' so keep a leading blank for positive values.
            If Me.SchermoOpaca <> 0 Then writer.WriteElementString("rs9", Me.SchermoOpaca)
            If Me.Yie <> 0 Then writer.WriteElementString("rs10", Str(Me.Yie))
            If Me.DistanzaSnap <> 0 Then writer.WriteElementString("rs11", Str(Me.DistanzaSnap))

            ' The 13370 group follows the same pattern: the id and name through plain conversion,
            ' and U13370 through Str without Trim.
            If idDb13370 <> 0 Then writer.WriteElementString("iddb1", Me.idDb13370)
            If U13370 <> 0 Then writer.WriteElementString("u1", Str(Me.U13370))
            If Me.nome13370 <> "" Then writer.WriteElementString("n1", Me.nome13370)
            If Me.ParametriCopertura <> "" Then writer.WriteElementString("pc", Me.ParametriCopertura)
            If Me.GUID_Fotovoltaico <> "" Then writer.WriteElementString("gfv", Me.GUID_Fotovoltaico)
            If Me.GUID_Termico <> "" Then writer.WriteElementString("gth", Me.GUID_Termico)
            ' PercStrutturaAssociata is compared with "" and is therefore held as text, not as a
            ' number.
            If Me.PercStrutturaAssociata <> "" Then writer.WriteElementString("prc", Me.PercStrutturaAssociata)
            If Me.indexConsideraOstacolo <> 0 Then writer.WriteElementString("icost", Me.indexConsideraOstacolo)
            If Me.ConsideraOstacolo <> 0 Then writer.WriteElementString("cost", Me.ConsideraOstacolo)

            If Me.diametroAlbero <> 0 Then writer.WriteElementString("diamA", Str(Me.diametroAlbero))
            ' The centre is checked for Nothing before X and Y are read, and each coordinate is
            ' then omitted on its own when zero.
            If Not IsNothing(Me.centroAlbero) AndAlso Me.centroAlbero.X <> 0 Then writer.WriteElementString("albX", Str(Me.centroAlbero.X))
            If Not IsNothing(Me.centroAlbero) AndAlso Me.centroAlbero.Y <> 0 Then writer.WriteElementString("albY", Str(Me.centroAlbero.Y))

            If Me.modelloAlbero <> "" Then writer.WriteElementString("modAlb", Me.modelloAlbero)
            ' NESSUNA is the omitted default for the bridge wizard category, so an absent
            ' catWizPonti means no category.
            If Me.categoriaWizardPonti <> E_CATEGORIA_PONTE_WIZARD.NESSUNA Then writer.WriteElementString("catWizPonti", Me.categoriaWizardPonti)

            ' flippa is written on every call, with no default check.
            writer.WriteElementString("flippa", Me.flippa)


            ' Closes S; under Resume Next this runs even after earlier statements have failed, so
            ' the element is still closed whenever the writer's state allows it.
            writer.WriteEndElement()
        End Sub
        ''' <summary>
        ''' Returns the result of Copia boxed as Object, so a clone is a full XML round trip and not
        ''' a memberwise copy.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' Any error here is skipped, leaving the function's return value as whatever Copia
            ' assigned, or Nothing if nothing was assigned.
            On Error Resume Next
            Clone = Copia()
        End Function

        ''' <summary>
        ''' Builds an independent Struttura by writing this one to a file with WriteXml and reading
        ''' it into a new instance with ReadXml; members that WriteXml does not write come back with
        ''' the values a new Struttura starts with.
        ''' </summary>
        Public Function Copia() As Struttura
            On Error Resume Next

            Dim DR As Struttura

            ' Every call uses the same dup.xml path in Programma.Folder_INI, overwriting the
            ' previous content, so the file holds only the latest copy.
            Dim nomefile As String = Path.Combine(Programma.Folder_INI, "dup.xml")

            '1 - Scrivo sul file temporaneo
            Dim XMLFile As New StreamWriter(nomefile)
            ' No WriteStartDocument is issued, so the file holds only the S element, with no XML
            ' declaration in front of it.
            Dim myXmlTextWriter As New XmlTextWriter(XMLFile)

            ' Write out the contents of the file as XML.
            Me.WriteXml(myXmlTextWriter)

            'Close the writing portion of the stream.
            myXmlTextWriter.Close()

            ' The XML writer is closed first so its buffered output is flushed into the
            ' StreamWriter, and the StreamWriter is closed next so the file is complete and
            ' released before it is opened for reading.
            XMLFile.Close()

            '2 - Rileggo il file 
            DR = New Struttura

            ' The reader opens the file just written; if writing failed, the steps that fail are
            ' skipped and the new Struttura keeps whatever ReadXml managed to fill.
            Dim sr As New StreamReader(nomefile)
            Dim xr1 As New XmlTextReader(sr)
            ' A fresh XmlTextReader sits before the first node with an empty Name, so one Read
            ' moves it onto the S start element, where ReadXml expects to begin.
            If xr1.Name = "" Then
                xr1.Read()
            End If
            ' ReadXml fills DR from the reader positioned on S, so the copy has only what the
            ' element names written above let it restore.
            DR.ReadXml(xr1)
            ' The reader and then the stream are closed to release dup.xml before the next call
            ' overwrites it.
            xr1.Close()
            sr.Close()

            ' DR is returned even if some steps were skipped by Resume Next, in which case the
            ' caller gets a partly filled instance.
            Return DR
        End Function
        ''' <summary>
        ''' The text shown for a Struttura is whatever nomeComposto currently holds.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return nomeComposto
        End Function

        ''' <summary>
        ''' Bridge categories with explicit values; NESSUNA = 0 is the value WriteXml treats as
        ''' unset and leaves out of the XML.
        ''' </summary>
        Public Enum E_CATEGORIA_PONTE_WIZARD
            NESSUNA = 0
            ANGOLO_INTERNO = 1
            ANGOLO_ESTERNO = 2
            PARETE_INTERNA = 3
            PILASTRO = 4
            SOFFITTO = 5
            PAVIMENTO = 6
            SERRAMENTI = 7
            ' named by part 016 (IG)
            PT_Angoli_Esterni = 8
            PT_Angoli_Interni = 9
            PT_Pareti_Interne = 10
            PT_Pavimenti = 11
            PT_Pilastri_pareti = 12
            PT_Soffitti = 13
        End Enum

        ''' <summary>
        ''' Wall alignment codes with explicit numbers, so the stored integers do not shift when
        ''' members are added.
        ''' </summary>
        Public Enum E_TIPO_ALLINEAMENTO
            E_SINISTRA = 0
            E_CENTRO = 1
            E_DESTRA = 2
            AEsterno = 3
            AInterno = 4
            ' named by part 016 (IG)
            ALLINEA_MEZZERIA = 5
            allineata_alla_faccia_destra = 6
            allineata_alla_faccia_sinistra = 7
            AllineatoEsterno = 8
            AllineatoInterno = 9
            Centrale = 10
            Centrato = 11
            ''' <summary>
            ''' Centro is an alias of E_CENTRO (1); when converting 1 to a name, .NET does not say
            ''' which of the two names is returned, though parsing either name gives 1.
            ''' </summary>
            Centro = E_CENTRO
            CentroInverso = 12
            centroMuro = 13
            esterno = 14
            Esterno_esterno = 15
            FILO_DESTRO = 16
            FILO_SINISTRO = 17
            IngombroInterno = 18
            Interno = 19
            Mezzeria = 20
            Normale = 21
            sotto = 22
            ' the building's fixed line (Edificio.FiloFisso) as the IG sets and reads it
            FILO_ESTERNO = 23
            FILO_INTERNO = 24
            FILO_MEZZERIA = 25
            E_FILOCENTROPARETE = 26
            E_FILOLIBERO = 27
            E_FILOSXPARETE = 28
        End Enum

        ''' <summary>
        ''' USER_INPUT = 0 is the default that WriteXml leaves out; the other members select a fixed
        ''' window alignment mode.
        ''' </summary>
        Public Enum E_TIPO_ALLINEAMENTO_FINESTRA
            USER_INPUT = 0
            ESTERNO = 1
            INTERNO = 2
            MEZZERIA = 3
            ' named by part 016 (IG)
            Centrato = 4
            EsternoMuro = 5
            InternoMuro = 6
        End Enum

        ''' <summary>
        ''' Insertion point codes, with BARICENTRO as the zero value.
        ''' </summary>
        Public Enum E_PUNTO_INSERIMENTO
            BARICENTRO = 0
            ALTO_SINISTRA = 1
            ALTO_DESTRA = 2
            BASSO_SINISTRA = 3
            BASSO_DESTRA = 4
            ' named by part 016 (IG)
            CENTRO = 5
            FINE = 6
            INIZIO = 7
        End Enum

        ''' <summary>
        ''' Interior finish colours numbered 0 to 49 with no gaps, so any stored value in that range
        ''' maps to exactly one name.
        ''' </summary>
        Public Enum E_COLORE_INTERNO
            AcciaioInox = 0
            AlluminioAnodizzatoLucido = 1
            AlluminioAnodizzatoOpaco = 2
            Arancio = 3
            ArenariaChiara = 4
            ArenariaScura = 5
            Avorio = 6
            AzzurroChiaro = 7
            Bianco = 8
            Blu = 9
            BrunoGiallastro = 10
            Celeste = 11
            ClsChairo = 12
            ClsScuro = 13
            Controsoffitto = 14
            Crema = 15
            Erba = 16
            Giallo = 17
            Granito = 18
            Grigio = 19
            GrigioChiaro = 20
            GrigioScuro = 21
            IntonacoComuneBianco = 22
            IntonacoComuneChiaro = 23
            IntonacoComuneMedio = 24
            IntonacoComuneMoltoChiaro = 25
            IntonacoComuneScuro = 26
            LegnoChiaro = 27
            LegnoScuro = 28
            Linoleum = 29
            MAltaChiara = 30
            MarmoBianco = 31
            MArroneScuro = 32
            Mattonelle = 33
            Mattonichiari = 34
            MattoniScuri = 35
            Moquette = 36
            Nero = 37
            PavimentotrintaChiara = 38
            Rosa = 39
            RossoChiaro = 40
            RossoScuro = 41
            VerdeChiaro = 42
            VerdeScuro = 43
            VerniceBianca = 44
            VetroChuiaro = 45
            VetroColorato = 46
            VetroRiflettente = 47
            ValoreUtente = 48
            ' named by the gbXML importer (016)
            NESSUNO = 49
        End Enum

        ''' <summary>
        ''' Object kinds for heat-loss and drawing elements. Each Description holds a two-part text
        ''' split by "|": the Italian article before the bar and the label after it, e.g.
        ''' "La|Parete" gives "La" and "Parete".
        ''' </summary>
        Public Enum E_TIPO_OGGETTO_DISPERSIONI
            <Description("Il|Pavimento")> E_PAVIMENTO = 0
            <Description("Il|Soffitto")> E_SOFFITTO = 1
            <Description("La|Parete")> E_PARETE = 2
            <Description("La|Porta")> E_PORTA = 3
            <Description("L'|Opaca")> E_OPACA_LINEARE_APERTURA_NON_USATA = 4
            <Description("Il|Serramento")> E_FINESTRA = 5
            ''' <summary>
            ''' E_VELUX carries the same description as E_FINESTRA but a different value, so the two
            ''' kinds cannot be told apart by label alone.
            ''' </summary>
            <Description("Il|Serramento")> E_VELUX = 6
            <Description("L'|Opaca")> E_APERTURA_OPACA_NON_USATA = 7
            <Description("Il|Ponte termico verticale")> E_PONTE_TERMICO_VERTICALE = 8
            <Description("Il|Ponte termico orizzontale")> E_PONTE_TERMICO_ORIZZONTALE = 9
            <Description("Il|Pavimento su terreno")> E_PAVIMENTOSUTERRENO = 10
            <Description("La|Zona")> E_ZONA = 11
            <Description("La|Zona confinante")> E_ZONANON = 12
            <Description("Il|Locale")> E_LOCALE = 13
            <Description("L'|Impianto")> E_IMPIANTO_NON_USATA = 14
            <Description("La|Copertura")> E_COPERTURA = 15
            <Description("L'|Ostacolo")> E_OSTACOLO = 16
            <Description("L'|Aggetto verticale")> E_AGGETTO_VERTICALE = 17
            <Description("L'|Aggetto orizzontale")> E_AGGETTO_ORIZZONTALE = 18
            <Description("La|Parete vetrata")> E_PARETE_VETRATA = 19
            <Description("La|Copertura vetrata")> E_OPACA_SUPERFICIALE_COPERTURA_VETRATA = 20
            <Description("La|Distribuzione orizzontale")> DISTRIBUZIONE_H = 21
            <Description("La|Distribuzione verticale")> DISTRIBUZIONE_V = 22
            <Description("Il|Montante")> MONTANTE = 23
            <Description("Il|Terminale di emissione")> TERMINALE_EMISSIONE = 24
            <Description("Il|Gruppo di appartenenza")> GRUPPO = 25
            <Description("Il|Verso di dispersione")> VERSO = 26
            <Description("L'|Orientamento")> ORIENTAMENTO = 27
            <Description("La|Struttura")> STRUTTURA = 28
            <Description("L'|Unità immobiliare")> E_UNITAIMMOBILIARE = 29
            <Description("La|Tipologia")> TIPOLOGIA = 30
            <Description("Il|Terminale")> E_TERMINALE_EMISSIONE_H = 31
            <Description("Il|Sistema di generazione")> E_CENTRALE = 32

            <Description("La|Sonda")> E_SONDE = 33
            <Description("Gli|Ombreggiamenti")> E_OMBREGGIAMENTI = 34
            <Description("La|Selezione")> E_SELEZIONE = 35
            <Description("La|Polilinea")> E_POLILINEA = 36

            ''' <summary>
            ''' From here, many members have no Description attribute, so a description lookup on
            ''' them finds nothing to split.
            ''' </summary>
            E_GENERATORE = 37
            E_TUBO = 38
            E_COLLETTORE = 39
            E_TERMINALE = 40
            E_RACCORDI = 41
            E_SPEZZA_TUBO = 42


            PANNELLO_FOTOVOLTAICO = 43
            PANNELLO_TERMICO = 44
            ALBERO = 45
            PILASTRO = 46
            PARAPETTO = 47
            POLIGONOGENERICO = 48
            CAMPO_GEOTERMICO = 49
            CAMPO_ALBERATO = 50
            TETTO_VERDE = 51
            IMMAGINE = 52
            CALLOUT = 53
            COLONNINE = 54
            ACQUEPIOVANE = 55
            ILLUMINAZIONE = 56
            <Description("L'|Aggetto inclinato")> E_AGGETTO_INCLINATO = 57
            E_VANO = 58
            E_PENDENZA_FALDA = 59
            E_STRUTTURA_DUMMY = 60
            E_FABBRICATO = 61
            E_TERRAZZA = 62
            E_MANSARDA = 63
            ' named by part 016 (IG)
            ACCESSIBILE_ORIZZONTALE_SU_AMBIENTE_NON_RISCALDATO = 64
            ACQUA_FUORI_TERRA = 65
            ACQUA_INTERNO_TERRA = 66
            AGGETTANTEH = 67
            AGGETTANTEH_NUOVO = 68
            AGGETTANTEV = 69
            AGGETTO = 70
            Aggetto_inclinato = 71
            Aggetto_O = 72
            Aggetto_tetto_vista = 73
            Aggetto_V = 74
            Aggetto_verticale = 75
            AggettoH = 76
            AggettoI = 77
            AggettoOrizzontale = 78
            AggettoVerticale = 79
            ALBERATURE = 80
            Altro = 81
            Ambiente = 82
            APERTURA = 83
            APERTURA_FINESTRA = 84
            APERTURA_SIMBOLICA = 85
            Architrave = 86
            AREA_PONTE_TERMICO = 87
            AREA_STRATIFICATA = 88
            AREA_STRATIFICATA_APERTURA = 89
            AREA_STRATIFICATA_STRUTTURA = 90
            AreaXMuro = 91
            BALAUSTRA = 92
            BALCONE = 93
            Base = 94
            BOW_WINDOW = 95
            Box = 96
            BoxVerso = 97
            CAMERA_NON_RISCALDATA_ORIZZONTALE = 98
            CAMERA_NON_RISCALDATA_VERTICALE = 99
            CantinaVerso = 100
            Cappa = 101
            CENTRALE_TERMICA = 102
            CHIOSTRINA = 103
            chiusura_trasparente = 104
            ''' <summary>
            ''' Members set equal to an earlier member share its number; a Select Case on
            ''' E_COLLETTORE also matches COLLETTORE, and turning that number back into a name may
            ''' return either name.
            ''' </summary>
            COLLETTORE = E_COLLETTORE
            COLONNINA = 105
            Commento = 106
            Contenitore = 107
            Controsoffito = 108
            CONTROTERRA = 109
            Controtetto = 110
            CopertBase = 111
            copertura = E_COPERTURA
            COPERTURA_ELEGANT_IN_AREA_NETTA = 112
            Copertura_fittizia_valida_solo_per_ponderazione = 113
            COPERTURA_INCLINATA = 114
            COPERTURA_ORIZZONTALE = 115
            COPERTURA_PIANO = 116
            COPERTURA_PIANO_IMPIANTI = 117
            COPERTURA_VETRATA = 118
            CoperturaVetrata = 119
            COPERTURE = 120
            Cupolino = 121
            CURVA = 122
            Disperdente_chiuso_muro = E_PARETE ' the drawn wall (IG wall-room link), one kind with PARETE
            ''' <summary>
            ''' Disperdente_chiuso_muro and its neighbour take no number of their own, so 123 is not
            ''' assigned to any member and Enum.IsDefined returns False for it; the same holds for
            ''' 125, 127, 170, 206, 310 and 322.
            ''' </summary>
            Disperdente_chiuso_su_terreno = 124
            E_Muro_esterno = E_PARETE ' the drawn wall a window is clicked on (IG hit tests), one kind with PARETE
            E_Pavimento_controterra = 126
            E_Serramento_esterno = E_FINESTRA ' the window in a wall (IG hit test), one kind with FINESTRA
            E_Superficie_perimetrale_esterna = 128
            E_Tetto_orizzontale = 129
            EDIFICIO_CONTIGUO = 130
            Finestra = E_FINESTRA
            Finestra_Lucernario = 131
            FINESTRA_NO_DISP = 132
            Finestra_parete = 133
            FINESTRA_PAVIMENTO = 134
            Finestra_tetto = 135
            FINESTRA_TRIANGOLARE = 136
            FinestraConMaschera = 137
            FinestraCurva = 138
            FinestraRettangolo = 139
            FINESTRATO = 140
            FINESTRE = 141
            Finestre_Velux = 142
            FITTINGS = 143
            FONDAZIONE_SU_AMBIENTE = 144
            FONDAZIONE_SU_TERRENO = 145
            Foro = 146
            GENERATORE = E_GENERATORE
            Generatori = 147
            GEOTERMIA = 148
            Geotermico = 149
            Geotermico_Sonda_Piana = 150
            GRONDA = 151
            Gruppi = 152
            GruppoAmbienti = 153
            GruppoAmbienti_riservato = 154
            Impianto = 155
            INFISSO = 156
            INFISSO_INTERNO = 157
            INTERPIANO = 158
            L_ZONA_CLIMA = 159
            L_ZONA_NON_RISCALDATA = 160
            locale = E_LOCALE
            Locale_AUTOMATICO = 161
            LOCALE_CLIMATIZZATO = 162
            LOCALI_CONFINANTI = 163
            Location_Annex = 164
            LOGORadiatore = 165
            LOGORubinetto = 166
            Lucernario = 167
            MISURABASE = 168
            MISURAPONTE = 169
            muro = E_PARETE ' the drawn wall (IG outline builder), one kind with PARETE
            Muro_adiacente = 171
            MURO_CONTROTERRA = 172
            MURO_ESTERNO = 173
            MURO_INTERNO = 174
            MURO_TRASPARENTE = 175
            MURO_VETRATO = 176
            MuroContro = 177
            MURORIALZATO = 178
            MuroVetrato = 179
            MuroVetratoCounter = 180
            Nessuna = 181
            NODO_ENERGETICO = 182
            NUOVAFINESTRA = 183
            NUOVAPORTA = 184
            OPACHE_SUPERFICIALI_INCLINABILI = 185
            OPACHE_VERTICALI_DIRETTAMENTE_A_CONTATTO_CON_AMBIENTI_NON_CONDIZIONATI = 186
            OPACHE_VERTICALI_DIRETTAMENTE_A_CONTATTO_CON_L_ESTERNO = 187
            OSTACOLO = 188
            Ostacolo_esterno = 189
            OSTACOLO_SPESSORE = 190
            OSTACOLO_SPESSORE_V = 191
            PannelliFotovoltaici = 192
            PannelliTermici = 193
            PANNELLO_SOLARE_TERMICO = 194
            PannelloFoto = 195
            PannelloFotovoltaico = PANNELLO_FOTOVOLTAICO
            PannelloRadiante = 196
            PannelloTermico = PANNELLO_TERMICO
            PannelloTermo = 197
            ParapettoBase = 198
            ''' <summary>
            ''' Parete is one of several names for E_PARETE (2), together with muro, E_Muro_esterno,
            ''' Disperdente_chiuso_muro and PARETE_SENZA_PAVIMENTO, so any test against 2 covers all
            ''' of them.
            ''' </summary>
            Parete = E_PARETE
            PARETE_A_MURO = 199
            Parete_contro_terra = 200
            Parete_divisoria = 201
            PARETE_ELEGANT_IN_AREA_NETTA = 202
            PARETE_LOCALE = 203
            PARETE_MURATURA = 204
            PARETE_PERIMETRALE = 205
            PARETE_SENZA_PAVIMENTO = E_PARETE ' the drawn wall (IG heat-loss wall rows), one kind with PARETE
            PARETE_SENZA_PAVIMENTO_ZR = 207
            PareteBase = 208
            PareteBaseMono = 209
            PareteComune = 210
            PareteComuneMono = 211
            PareteConfinante = 212
            PareteCurva = 213
            PareteFinestra = 214
            PareteInterna = 215
            PARETI = 216
            Pareti_Trasparenti = 217
            PASSERELLA = 218
            pavimento = E_PAVIMENTO
            Pavimento_contro_terra = 219
            PAVIMENTO_ELEGANT_IN_AREA_NETTA = 220
            PAVIMENTO_SU_PORTICO = 221
            PAVIMENTO_SU_TERRA = 222
            PAVIMENTO_SX_FLUSSO = 223
            PAVIMENTO_VERSO_AMBIENTENONRISCALDATO_VERSOESTERNO = 224
            PAVIMENTO_VERSO_TERRENO = 225
            PavimentoBase = 226
            PavimentoControTerra = 227
            PavimentoInterno = 228
            ''' <summary>
            ''' PavimentoSuTerreno has the same number as E_PAVIMENTOSUTERRENO (10), so it also
            ''' shares the "Il|Pavimento su terreno" label when the label is looked up by value.
            ''' </summary>
            PavimentoSuTerreno = E_PAVIMENTOSUTERRENO
            perimetraleBase = 229
            PIANO_INTERRATO = 230
            PIANO_PAVIMENTO_COPERTURA = 231
            PIANO_TERRA = 232
            Pilotis = 233
            POLIGONO_DISPERSO = 234
            ponte = 235
            PONTE_ISOLANTE_ORIZZONTALE = 236
            PONTE_ISOLANTE_VERTICALE = 237
            PONTE_ORIZZONTALE = 238
            PONTE_TERMICO = 239
            PONTE_TERMICO_CLASSIFICATO = 240
            PONTE_TERMICO_ORIZZONTALE = E_PONTE_TERMICO_ORIZZONTALE
            PONTE_TERMICO_SIMBOLICO = 241
            Ponte_termico_verticale = E_PONTE_TERMICO_VERTICALE
            PONTE_VERTICALE = 242
            PonteEsterno = 243
            PonteH = 244
            PonteInterno = 245
            PonteOrizzontale = 246
            PonteTermicoOrizzontale = E_PONTE_TERMICO_ORIZZONTALE
            PonteTermicoVerticale = E_PONTE_TERMICO_VERTICALE
            PonteV = 247
            PonteVerticale = 248
            PONTO_TERMICO = 249
            PONTO_TERMICO_FINESTRA = 250
            PONTO_TERMICO_GEOMETRICO = 251
            PONTO_TERMICO_PORTA = 252
            porta = E_PORTA
            porta_balcone = 253
            PORTA_FINESTRA = 254
            PORTA_NO_DISP = 255
            PORTA_PORTAFINESTRA = 256
            PortaCurva = 257
            Porte = 258
            PORTEFINESTRE = 259
            PORTONE = 260
            PRODUZIONE_INVERNALE = 261
            PRODUZIONE_INVERNALE_SOLARE_TERMICO_FV = 262
            PUNTO_TEMPERATURA = 263
            puntoBase = 264
            PuntoFineDati = 265
            Quota = 266
            Quota_libera = 267
            RADIATORE = 268
            RETTANGOLO_PARETE = 269
            RINFORZO_SETTO_MURARIO = 270
            S_APERTURA = 271
            S_RIPARTITORE = 272
            SCALA = 273
            ScalaVerso = 274
            Scossalina = 275
            ScossalinaMonolatero = 276
            SERRA = 277
            serramento = 278
            SERRAMENTO_CONTORNO = 279
            SlaiderPavimento = 280
            Soffitto = E_SOFFITTO
            Soffitto_verso_ambienti_aperti = 281
            SoffittoBase = 282
            SOFFIUTTO_SOTTOTETTO = 283
            Soglia = 284
            Solaio = 285
            SOLAIO_SU_AMBIENTE_NON_CLIMATIZZATO = 286
            SOLAIO_VERSO_AMBIENTE_NONCONDIZIONATO = 287
            SolaioIntermedioDaVuoto = 288
            SolaioIntermeioConTerrenoConInterrato = 289
            soloPUNTO = 290
            Sonda = 291
            SPAZIO_NON_RISCALDATO = 292
            SPECIALI_Nodo = 293
            Spezzata = 294
            SPEZZATUBO = E_SPEZZA_TUBO
            SplineValvolaTermostatica = 295
            Stanza = 296
            STRUTTURA_OPACA_SPECIFICA = 297
            STRUTTURA_PUNTUALE = 298
            STRUTTURA_TRASPARENTE_SPECIFICA = 299
            Strutture_copertura_Laterale_Sottofinestra_in3D = 300
            Strutture_elementi_collezione = 301
            Strutture_perimetrali_esterne_verso_aria_esterna = 302
            Strutture_perimetrali_esterne_verso_aria_esterna_in3D = 303
            Strutture_perimetrali_esterne_verso_locali_non_riscaldati = 304
            Strutture_perimetrali_esterne_verso_terreno = 305
            Strutture_perimetrali_interne_verso_ambienti_non_climatizzati = 306
            Strutture_trasparenti_esterne_vetrate_porte_vetrate_finestre_in3D = 307
            TerminaleEmissioneH = E_TERMINALE_EMISSIONE_H
            TerminaleEmissioneH_Centrale = 308
            Terminali = 309
            ''' <summary>
            ''' The numbering picks up at 311 after Terminali = 309.
            ''' </summary>
            TETTO_INCLINATO = 311
            TETTO_PIANO = 312
            TRAVE = 313
            Tree = 314
            TUBO = E_TUBO
            Unità = 315
            VANO_NON_RISCALDATO = 316
            VANO_SCALA_ANNESSO = 317
            VanoFinestra = 318
            VanoPorta = 319
            VanoScalaVerso = 320
            VERANDA = 321
            VETRO_FINESTRA = 323
            VETROCAMERA = 324
            VOLTA = 325
            Zona_non_riscaldata = 326
            ZonaNON = E_ZONANON
            ZonaNonRiscald = 327
            ZONANONRISCALDATA = 328
            ZonaTermica = 329
            ' types the IFC export (015) names, from its drawing
            TettoPan = 330
            ParPianoTer = 331
            Colonna = 332
            PiastraRad = 333
            Platea = 334
            SoffittoTer = 335
            TettoAtt = 336
            Tetto = 337
            Piano = 338
            Testalinea = 339
            Punto = 340
            tessuto = 341
            EstTer = 342
            EstTerP = 343
            Estivo = 344
            Invernale = 345
            TraveTer = 346
            Vespaio = 347
            ' named by part 017 (the plant window)
            pDefinizioneLocale = 348
            ' named by the gbXML importer (016)
            Apertura_Verso_Esterno = 349
            Apertura_Verso_Soffitto = 350
            Pavimento_Controterra = 351
            Tetto_Abburrata = 352
            ' named by 021's export of a project cut to one unit (clExport)
            ASOLA = 353
            SOTTOTETTO = 354
            SOPPALCO = 355
            LOGGIA = 356
            PORTICO = 357
            VANO_SCALA = 358
        End Enum

    End Class

End Namespace
