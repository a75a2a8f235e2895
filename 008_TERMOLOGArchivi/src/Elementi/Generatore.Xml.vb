' Converts a Generatore record to and from a flat XML element, flips its Preferito flag in a SQL
' Server Compact table, and makes deep copies of it. WriteXml writes identifying attributes and
' then a fixed sequence of child elements. ReadXml reads them back in that same sequence, so the
' two lists must be changed together and kept in the same order. Numbers go out through Str and
' come back through Val, both of which use a dot decimal separator whatever the culture; integers
' and flags use CStr, CInt and CBool. ReadXml fills the nested detail objects created at
' construction in place, and Clone copies the whole object graph through a binary round trip.
Imports TERMOLOG.Archivi
Imports LOGICAL.Archivio.Base
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi
Imports System.Xml

Imports System.Data.SqlServerCe


Namespace Global.TERMOLOG.Archivi.Elementi

    Partial Public Class Generatore
        Inherits Base
        Implements IXmlSerializable, ICloneable

#Region "Enum"

        ''' <summary>
        ''' The underlying values are ATMOSFERICO = 0 and ARIASOFFIATA = 1. ARIASOFFIATA is 2 in
        ''' E_BRUCIATORE_CENED, so converting between the two enums must go by member name, not by
        ''' integer value.
        ''' </summary>
        Public Enum E_BRUCIATORE
            ATMOSFERICO
            ARIASOFFIATA
        End Enum

        ''' <summary>
        ''' PREMISCELATO sits between the two shared members, which moves ARIASOFFIATA to 2 here.
        ''' </summary>
        Public Enum E_BRUCIATORE_CENED
            ATMOSFERICO
            PREMISCELATO
            ARIASOFFIATA
        End Enum

#End Region

#Region "Preferito"

        '''<summary>
        ''' toglie/mette flag Preferito
        ''' </summary>
        Public Shared Sub TogglePreferito(id As Integer, nomedb As String)
            ' The Finally block closes this connection even when the update throws, and Using
            ' disposes the command before that happens.
            Dim cn As SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)
            Try
                Using cmd As SqlCeCommand = cn.CreateCommand()

                    ' For a bit column the bitwise NOT swaps 0 and 1 in a single statement, so no
                    ' prior read is needed. The id is an Integer, so its text contains only digits
                    ' and an optional minus sign. When no row has that id, the update changes
                    ' nothing and raises no error.
                    cmd.CommandText = "UPDATE Caldaie SET Preferito=~Preferito WHERE id=" & id.ToString()
                    cmd.ExecuteNonQuery()
                End Using
            Finally
                cn.Close()
            End Try

        End Sub

#End Region
#Region "Serializzazione XML"

        ''' <summary>
        ''' No inline schema is supplied; returning Nothing is the usual implementation of
        ''' IXmlSerializable.GetSchema.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' per deserializzare da xml
        ''' </summary>
        ''' <param name="reader">lettore</param>
        Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' When any read or conversion below fails, that statement is skipped and execution
            ' continues with the next one. A field whose read fails therefore keeps the value it
            ' already had, usually the constructor default.
            On Error Resume Next
            ' An empty name means the reader is not yet positioned on a node, for example at the
            ' start of a document. MoveToContent advances it to the first element.
            If reader.Name = "" Then
                reader.MoveToContent()
            End If

            ' If the current element is anything other than Generatore, nothing is consumed and
            ' the object keeps all its current values.
            If reader.Name = "Generatore" Then

                ' Attributes can only be read while the reader is still on the start tag, before
                ' ReadStartElement moves inside the element.
                Me.Nome = CStr(reader.GetAttribute("Nome"))
                Me.Codice = CStr(reader.GetAttribute("Codice"))
                Me.Id = CInt(reader.GetAttribute("Id"))
                Me.GUID = CStr(reader.GetAttribute("GUID"))
                Me.Protetto = CBool(reader.GetAttribute("Protetto"))
                Me.Bloccato = CBool(reader.GetAttribute("Bloccato"))
                Me.Preferito = CBool(reader.GetAttribute("Preferito"))
                ' CDate parses with current-culture rules, matching the implicit date-to-text
                ' conversion in WriteXml. A date therefore round-trips only when the file is read
                ' under the same regional settings it was written with.
                Me.DataUltimaModifica = CDate(reader.GetAttribute("dataModifica"))
                Me.Programma = CStr(reader.GetAttribute("Programma"))
                Me.Autore = CStr(reader.GetAttribute("Autore"))
                Me.Visibile = CBool(reader.GetAttribute("Visibile"))
                Me.Cloud = CBool(reader.GetAttribute("Cloud"))


                ' Steps past the start tag. From here on, each ReadElementString requires the
                ' current element to carry exactly the given name, so the sequence below must
                ' match WriteXml element for element.
                reader.ReadStartElement("Generatore")

                ' gestione versione 9.12.11
                pTipo = CInt(reader.ReadElementString("tipo"))
                pMarca = reader.ReadElementString("marca")
                ' Overwrites the Nome already read from the attribute. WriteXml writes the same
                ' value to both places, so the two normally agree.
                Nome = reader.ReadElementString("modello")
                pDescrizione = reader.ReadElementString("descrizione")

                pUtilizzo = CInt(reader.ReadElementString("utilizzo"))
                pPosizione = CInt(reader.ReadElementString("posizione"))
                pInstallazione = CInt(reader.ReadElementString("installazione"))
                ' Val stops at the first character it cannot parse and always treats a dot as the
                ' decimal separator. The text "12.5" written by Str becomes 12.5 under any
                ' culture, and an empty element becomes 0.
                pPeso = Val(reader.ReadElementString("peso"))
                pMateriale = reader.ReadElementString("materiale")
                pFluido = CInt(reader.ReadElementString("Fluido"))

                '' 2011
                pFunzionamento = CInt(reader.ReadElementString("funzionamento"))
                pTipologia = CInt(reader.ReadElementString("tipologia"))
                pClassificazione = CInt(reader.ReadElementString("classificazione"))
                pCombustibile = CInt(reader.ReadElementString("combustibile"))
                pBruciatore = CInt(reader.ReadElementString("bruciatore"))
                pTipoVentilatore = CInt(reader.ReadElementString("tipoVentilatore"))
                pIsolamentoInvolucro = CInt(reader.ReadElementString("isolamentoInvolucro"))

                pTmandatariferimento1 = Val(reader.ReadElementString("TmandataRiferimento1"))
                pTmandatariferimento2 = Val(reader.ReadElementString("TmandataRiferimento2"))
                pTmandatariferimento3 = Val(reader.ReadElementString("TmandataRiferimento3"))

                pTritornoRiferimento1 = Val(reader.ReadElementString("TritornoRiferimento1"))
                pTritornoRiferimento2 = Val(reader.ReadElementString("TritornoRiferimento2"))
                pTritornoRiferimento3 = Val(reader.ReadElementString("TritornoRiferimento3"))

                pTmediaProva1 = Val(reader.ReadElementString("TmediaProva1"))
                pTmediaProva2 = Val(reader.ReadElementString("TmediaProva2"))
                pTmediaProva3 = Val(reader.ReadElementString("TmediaProva3"))

                ' aggiunto a settembre 2012
                If reader.Name = "PnTarga" Then
                    pPnTarga = Val(reader.ReadElementString("PnTarga"))
                End If

                '---------------------------------------------------------------------------------
                ' 16/09/2020
                '' CAMBIATO 30/07/2014
                pDati100.Potenza1 = Val(reader.ReadElementString("_100Pu1"))
                ' Elements with a 100 suffix fill pDati100 and those with a 30 suffix fill
                ' pDati30. Values are written into the existing detail objects, which must
                ' therefore not be Nothing.
                pDati100.Potenza2 = Val(reader.ReadElementString("_100Pu2"))
                pDati100.Potenza3 = Val(reader.ReadElementString("_100Pu3"))

                pDati100.Portata1 = Val(reader.ReadElementString("_1Portata100"))
                pDati100.Portata2 = Val(reader.ReadElementString("_2Portata100"))
                pDati100.Portata3 = Val(reader.ReadElementString("_3Portata100"))

                pDati100.Eta_1 = Val(reader.ReadElementString("eta_1_100"))
                pDati100.Eta_2 = Val(reader.ReadElementString("eta_2_100"))
                pDati100.Eta_3 = Val(reader.ReadElementString("eta_3_100"))

                pDati100.PerditeCaminoON = Val(reader.ReadElementString("PchON100"))
                pDati100.PerditeMantello = Val(reader.ReadElementString("Pmant100"))

                pDati100.WBruciatore = Val(reader.ReadElementString("Wbr100"))
                pDati100.WPompa = Val(reader.ReadElementString("Wp100"))
                pDati100.WTot = Val(reader.ReadElementString("Wtot100"))

                pDati30.Potenza1 = Val(reader.ReadElementString("_30Pu1"))
                pDati30.Potenza2 = Val(reader.ReadElementString("_30Pu2"))
                pDati30.Potenza3 = Val(reader.ReadElementString("_30Pu3"))

                pDati30.Portata1 = Val(reader.ReadElementString("_1Portata30"))
                pDati30.Portata2 = Val(reader.ReadElementString("_2Portata30"))
                pDati30.Portata3 = Val(reader.ReadElementString("_3Portata30"))

                pDati30.Eta_1 = Val(reader.ReadElementString("eta_1_30"))
                pDati30.Eta_2 = Val(reader.ReadElementString("eta_2_30"))
                pDati30.Eta_3 = Val(reader.ReadElementString("eta_3_30"))

                pDati30.PerditeCaminoON = Val(reader.ReadElementString("PchON30"))
                ' Sets PerditaMantelloCaricoMinimo from Pmant30. If the later
                ' PerditaMantelloCaricoMinimo element is present, it overwrites this value;
                ' WriteXml writes the same field under both tags, so the result is the same.
                pDati30.PerditaMantelloCaricoMinimo = Val(reader.ReadElementString("Pmant30"))

                pDati30.WBruciatore = Val(reader.ReadElementString("Wbr30"))
                pDati30.WPompa = Val(reader.ReadElementString("Wp30"))
                pDati30.WTot = Val(reader.ReadElementString("Wtot30"))

                Dati0.PerditeCaminoOFF = Val(reader.ReadElementString("PchOFF0"))
                Dati0.PotenzaPersaStandBy = Val(reader.ReadElementString("_0StandBy"))

                Dati0.WTot = Val(reader.ReadElementString("Wtot0"))
                '---------------------------------------------------------------------------------

                pTMaxScaricoFiumi_Nom = Val(reader.ReadElementString("TMaxScaricoFiumi_Nom"))
                pCO2gas_Nom = Val(reader.ReadElementString("CO2gas_Nom"))

                pTMaxScaricoFiumi_Min = Val(reader.ReadElementString("TMaxScaricoFiumi_Min"))
                pCO2gas_Min = Val(reader.ReadElementString("CO2gas_Min"))


                pTipoModulazione = CInt(reader.ReadElementString("TipoModulazione"))
                pTipoApparecchio = CInt(reader.ReadElementString("TipoApparecchio"))

                pTipoBollitore = CInt(reader.ReadElementString("TipoBollitore"))
                pTipoProduzione = CInt(reader.ReadElementString("TipoProduzione"))
                pFiammaPilota = CInt(reader.ReadElementString("FiammaPIlota"))

                ' These flags are read back from the "True" or "False" text that CStr produces in
                ' WriteXml.
                Dati100.ContributiSeparati = CBool(reader.ReadElementString("contributiSeparati100"))
                Dati30.ContributiSeparati = CBool(reader.ReadElementString("contributiSeparati30"))

                pImmagine = reader.ReadElementString("Immagine")
                Note = reader.ReadElementString("note")


                pSistemaGenerazione = CInt(reader.ReadElementString("sistemagenerazione"))
                pRendStagACS = Val(reader.ReadElementString("RendStagACS"))

                pIdProduttore = CInt(reader.ReadElementString("idProduttore"))
                pIdWeb = CInt(reader.ReadElementString("idWEB"))

                PompaCalore = reader.ReadElementString("PompaCalore")
                Cogeneratore = reader.ReadElementString("Cogeneratore")

                DatiACS.Potenza1 = Val(reader.ReadElementString("ACS_Pu1"))
                DatiACS.Potenza2 = Val(reader.ReadElementString("ACS_Pu2"))
                DatiACS.Potenza3 = Val(reader.ReadElementString("ACS_Pu3"))
                DatiACS.Portata1 = Val(reader.ReadElementString("ACS_Pint1"))
                DatiACS.Portata2 = Val(reader.ReadElementString("ACS_Pint2"))
                DatiACS.Portata3 = Val(reader.ReadElementString("ACS_Pint3"))

                Dati30.PotenzaMinima1 = Val(reader.ReadElementString("_30PuMin1"))
                Dati30.PotenzaMinima2 = Val(reader.ReadElementString("_30PuMin2"))
                Dati30.PotenzaMinima3 = Val(reader.ReadElementString("_30PuMin3"))

                RicavatoDa = reader.ReadElementString("RicavatoDa")

                ' This single check guards four elements. When Eta_1_Min is present, Eta_2_Min,
                ' Eta_3_Min and PerditaMantelloCaricoMinimo must follow in that order, because
                ' WriteXml always emits them together.
                If reader.Name = "Eta_1_Min" Then
                    Dati30.EtaMin_1 = Val(reader.ReadElementString("Eta_1_Min"))
                    Dati30.EtaMin_2 = Val(reader.ReadElementString("Eta_2_Min"))
                    Dati30.EtaMin_3 = Val(reader.ReadElementString("Eta_3_Min"))

                    Dati30.PerditaMantelloCaricoMinimo = Val(reader.ReadElementString("PerditaMantelloCaricoMinimo"))

                End If


                ' SETTEMBRE 2018
                If reader.Name = "EtaS" Then
                    ' Same presence pattern as PnTarga: older content without EtaS loads, and
                    ' pEtaS keeps its value.
                    pEtaS = Val(reader.ReadElementString("EtaS"))
                End If


                '' DATI DA PROGETTAZIONE (MARZO 2022)
                If reader.Name = "kem" Then
                    ' ReadElementString with no name accepts whatever element is current, and the
                    ' If has already confirmed that it is kem. Val parses the text and CSng
                    ' narrows it to Single, so "0.35" becomes 0.35.
                    kem = CSng(Val(reader.ReadElementString()))
                End If

                If reader.Name = "fpren" Then
                    fpren = CSng(Val(reader.ReadElementString()))
                End If

                If reader.Name = "fpnren" Then
                    fpnren = CSng(Val(reader.ReadElementString()))
                End If

                ' Consumes the closing Generatore tag, leaving the reader on whatever follows. A
                ' caller such as XmlSerializer needs this to continue reading.
                reader.ReadEndElement()
            End If

        End Sub

        ''' <summary>
        ''' per serializzare in xml
        ''' </summary>
        Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml

            ' An empty author is replaced with the client code before anything is written. Calling
            ' WriteXml therefore changes the object itself, not only the output.
            If Me.Autore = "" Then
                Me.Autore = TERMOLOG.Strumenti.Abilitazione.CodiceCliente
            End If


            writer.WriteStartElement("Generatore")
            writer.WriteAttributeString("Nome", Me.Nome)
            writer.WriteAttributeString("Codice", Me.Codice)
            ' Non-string values such as Id, the flags and DataUltimaModifica are converted to text
            ' implicitly; the date uses current-culture formatting.
            writer.WriteAttributeString("Id", Me.Id)
            writer.WriteAttributeString("GUID", Me.GUID)
            writer.WriteAttributeString("Protetto", Me.Protetto)
            writer.WriteAttributeString("Bloccato", Me.Bloccato)
            writer.WriteAttributeString("Preferito", Me.Preferito)
            writer.WriteAttributeString("dataModifica", Me.DataUltimaModifica)
            writer.WriteAttributeString("Programma", Me.Programma)
            writer.WriteAttributeString("Autore", Me.Autore)
            writer.WriteAttributeString("Visibile", Me.Visibile)
            writer.WriteAttributeString("Cloud", Me.Cloud)

            writer.WriteElementString("tipo", CStr(Me.pTipo))
            writer.WriteElementString("marca", Me.pMarca)
            ' The name is written twice, as the Nome attribute and as the modello element. ReadXml
            ' reads both, and the element is applied last.
            writer.WriteElementString("modello", Me.Nome)
            writer.WriteElementString("descrizione", Me.pDescrizione)

            writer.WriteElementString("utilizzo", CStr(Me.pUtilizzo))
            writer.WriteElementString("posizione", CStr(Me.pPosizione))
            writer.WriteElementString("installazione", CStr(Me.pInstallazione))
            ' Str puts a leading space before non-negative numbers and always uses a dot, so
            ' Str(12.5) is " 12.5" and Trim leaves "12.5". Val in ReadXml reads that back the same
            ' way under any culture.
            writer.WriteElementString("peso", Str(Me.pPeso).Trim)
            writer.WriteElementString("materiale", Me.pMateriale)
            writer.WriteElementString("Fluido", CStr(Me.pFluido))

            writer.WriteElementString("funzionamento", CStr(Me.pFunzionamento))
            writer.WriteElementString("tipologia", CStr(Me.pTipologia))
            writer.WriteElementString("classificazione", CStr(Me.pClassificazione))
            writer.WriteElementString("combustibile", CStr(Me.pCombustibile))
            writer.WriteElementString("bruciatore", CStr(Me.pBruciatore))
            writer.WriteElementString("tipoVentilatore", CStr(Me.pTipoVentilatore))
            writer.WriteElementString("isolamentoInvolucro", CStr(Me.pIsolamentoInvolucro))

            writer.WriteElementString("TmandataRiferimento1", Str(pTmandatariferimento1).Trim)
            writer.WriteElementString("TmandataRiferimento2", Str(pTmandatariferimento2).Trim)
            writer.WriteElementString("TmandataRiferimento3", Str(pTmandatariferimento3).Trim)

            writer.WriteElementString("TritornoRiferimento1", Str(pTritornoRiferimento1).Trim)
            writer.WriteElementString("TritornoRiferimento2", Str(pTritornoRiferimento2).Trim)
            writer.WriteElementString("TritornoRiferimento3", Str(pTritornoRiferimento3).Trim)

            writer.WriteElementString("TmediaProva1", Str(pTmediaProva1).Trim)
            writer.WriteElementString("TmediaProva2", Str(pTmediaProva2).Trim)
            writer.WriteElementString("TmediaProva3", Str(pTmediaProva3).Trim)

            ' Always written, even though ReadXml accepts content that lacks it.
            writer.WriteElementString("PnTarga", Str(pPnTarga).Trim)

            '----------------------------------------------------------------
            ' 16/09/2020

            writer.WriteElementString("_100Pu1", Str(pDati100.Potenza1).Trim)
            ' The tag names and their order in this block must stay identical to the matching
            ' reads in ReadXml, or every later element fails to match.
            writer.WriteElementString("_100Pu2", Str(pDati100.Potenza2).Trim)
            writer.WriteElementString("_100Pu3", Str(pDati100.Potenza3).Trim)

            writer.WriteElementString("_1Portata100", Str(pDati100.Portata1).Trim)
            writer.WriteElementString("_2Portata100", Str(pDati100.Portata2).Trim)
            writer.WriteElementString("_3Portata100", Str(pDati100.Portata3).Trim)

            writer.WriteElementString("eta_1_100", Str(pDati100.Eta_1).Trim)
            writer.WriteElementString("eta_2_100", Str(pDati100.Eta_2).Trim)
            writer.WriteElementString("eta_3_100", Str(pDati100.Eta_3).Trim)

            writer.WriteElementString("PchON100", Str(pDati100.PerditeCaminoON).Trim)
            writer.WriteElementString("Pmant100", Str(pDati100.PerditeMantello).Trim)

            writer.WriteElementString("Wbr100", Str(pDati100.WBruciatore).Trim)
            writer.WriteElementString("Wp100", Str(pDati100.WPompa).Trim)
            writer.WriteElementString("Wtot100", Str(pDati100.WTot).Trim)

            writer.WriteElementString("_30Pu1", Str(pDati30.Potenza1).Trim)
            writer.WriteElementString("_30Pu2", Str(pDati30.Potenza2).Trim)
            writer.WriteElementString("_30Pu3", Str(pDati30.Potenza3).Trim)

            writer.WriteElementString("_1Portata30", Str(pDati30.Portata1).Trim)
            writer.WriteElementString("_2Portata30", Str(pDati30.Portata2).Trim)
            writer.WriteElementString("_3Portata30", Str(pDati30.Portata3).Trim)

            writer.WriteElementString("eta_1_30", Str(pDati30.Eta_1).Trim)
            writer.WriteElementString("eta_2_30", Str(pDati30.Eta_2).Trim)
            writer.WriteElementString("eta_3_30", Str(pDati30.Eta_3).Trim)

            writer.WriteElementString("PchON30", Str(pDati30.PerditeCaminoON).Trim)
            writer.WriteElementString("Pmant30", Str(pDati30.PerditaMantelloCaricoMinimo).Trim)

            writer.WriteElementString("Wbr30", Str(pDati30.WBruciatore).Trim)
            writer.WriteElementString("Wp30", Str(pDati30.WPompa).Trim)
            writer.WriteElementString("Wtot30", Str(pDati30.WTot).Trim)

            ' These three values come from Dati0, in the same order ReadXml fills them.
            writer.WriteElementString("PchOFF0", Str(Dati0.PerditeCaminoOFF).Trim)
            writer.WriteElementString("_0StandBy", Str(Dati0.PotenzaPersaStandBy).Trim)

            writer.WriteElementString("Wtot0", Str(Dati0.WTot).Trim)
            '----------------------------------------------------------------

            writer.WriteElementString("TMaxScaricoFiumi_Nom", Str(pTMaxScaricoFiumi_Nom).Trim)
            writer.WriteElementString("CO2gas_Nom", Str(pCO2gas_Nom).Trim)

            writer.WriteElementString("TMaxScaricoFiumi_Min", Str(pTMaxScaricoFiumi_Min).Trim)
            writer.WriteElementString("CO2gas_Min", Str(pCO2gas_Min).Trim)

            writer.WriteElementString("TipoModulazione", CStr(Me.pTipoModulazione))
            writer.WriteElementString("TipoApparecchio", CStr(Me.pTipoApparecchio))

            writer.WriteElementString("TipoBollitore", CStr(Me.pTipoBollitore))
            writer.WriteElementString("TipoProduzione", CStr(Me.pTipoProduzione))
            writer.WriteElementString("FiammaPIlota", CStr(Me.pFiammaPilota))

            ' CStr turns the Boolean into "True" or "False", which CBool in ReadXml converts back.
            writer.WriteElementString("contributiSeparati100", CStr(Me.Dati100.ContributiSeparati))
            writer.WriteElementString("contributiSeparati30", CStr(Me.Dati30.ContributiSeparati))
            writer.WriteElementString("Immagine", Me.pImmagine)
            writer.WriteElementString("note", Me.Note)

            writer.WriteElementString("sistemagenerazione", CStr(Me.pSistemaGenerazione))
            writer.WriteElementString("RendStagACS", Str(pRendStagACS).Trim)

            writer.WriteElementString("idProduttore", CStr(pIdProduttore))
            writer.WriteElementString("idWEB", CStr(pIdWeb))

            ' Both are already strings, so CStr leaves the text unchanged; ReadXml stores the raw
            ' element text.
            writer.WriteElementString("PompaCalore", CStr(Me.PompaCalore))
            writer.WriteElementString("Cogeneratore", CStr(Me.Cogeneratore))

            writer.WriteElementString("ACS_Pu1", Str(Me.DatiACS.Potenza1).Trim)
            writer.WriteElementString("ACS_Pu2", Str(Me.DatiACS.Potenza2).Trim)
            writer.WriteElementString("ACS_Pu3", Str(Me.DatiACS.Potenza3).Trim)

            writer.WriteElementString("ACS_Pint1", Str(Me.DatiACS.Portata1).Trim)
            writer.WriteElementString("ACS_Pint2", Str(Me.DatiACS.Portata2).Trim)
            writer.WriteElementString("ACS_Pint3", Str(Me.DatiACS.Portata3).Trim)

            writer.WriteElementString("_30PuMin1", Str(Me.Dati30.PotenzaMinima1).Trim)
            writer.WriteElementString("_30PuMin2", Str(Me.Dati30.PotenzaMinima2).Trim)
            writer.WriteElementString("_30PuMin3", Str(Me.Dati30.PotenzaMinima3).Trim)

            writer.WriteElementString("RicavatoDa", Me.RicavatoDa)


            ' Always written as a group of four, matching the single presence check on Eta_1_Min
            ' in ReadXml.
            writer.WriteElementString("Eta_1_Min", Str(Me.Dati30.EtaMin_1).Trim)
            writer.WriteElementString("Eta_2_Min", Str(Me.Dati30.EtaMin_2).Trim)
            writer.WriteElementString("Eta_3_Min", Str(Me.Dati30.EtaMin_3).Trim)

            writer.WriteElementString("PerditaMantelloCaricoMinimo", Str(Me.Dati30.PerditaMantelloCaricoMinimo).Trim)


            writer.WriteElementString("EtaS", Str(Me.pEtaS).Trim)

            ' The last three elements are written as Single values through Str, so ReadXml
            ' recovers them with Val and CSng.
            writer.WriteElementString("kem", Str(Me.kem).Trim)
            writer.WriteElementString("fpren", Str(Me.fpren).Trim)
            writer.WriteElementString("fpnren", Str(Me.fpnren).Trim)

            ' Closes the Generatore element opened at the start of the method.
            writer.WriteEndElement()
        End Sub

#End Region


        ''' <summary>
        ''' Makes a deep copy by serializing the whole object graph into memory and deserializing it
        ''' again, so the nested detail objects are independent of the original's. The type and
        ''' everything it references must be serializable by the binary formatter, or Serialize
        ''' throws. The copy keeps the same GUID and Codice.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim xx As MemoryStream = New MemoryStream()
            Dim bf As BinaryFormatter = New BinaryFormatter()
            bf.Serialize(xx, Me)
            ' Rewinds the stream so Deserialize starts at the first byte Serialize wrote.
            xx.Seek(0, SeekOrigin.Begin)
            Dim r = CType(bf.Deserialize(xx), Generatore)
            xx.Close()
            Return r
        End Function

#Region "Overrides"

        ''' <summary>
        ''' Produces marca-modello text; for example, Marca "Alfa" and Modello "M24" give
        ''' "Alfa-M24".
        ''' </summary>
        Public Overrides Function ToString() As String
            On Error Resume Next
            ToString = "{0}-{1}"
            ' If formatting throws, the assignment is skipped and the template "{0}-{1}" is
            ' returned as it stands.
            ToString = String.Format(ToString, Marca, Modello)
        End Function


#End Region

#Region "Constructor"

        ''' <summary>
        ''' String members start as empty text rather than Nothing. This gives WriteXml, and checks
        ''' such as the Autore = "" test, a value to work with.
        ''' </summary>
        Public Sub New()
            Me.Autore = ""
            Me.Percorso = ""
            Me.Marca = ""
            Me.Nome = ""
            Me.Descrizione = ""
            Me.Materiale = ""
            Me.Immagine = ""
            Me.Note = ""
            Me.PompaCalore = ""
            Me.Cogeneratore = ""

            ' Each new instance gets a fresh GUID, and Codice is built from it as "Gene_" followed
            ' by that GUID text, so codes of newly created records differ from one another.
            Me.GUID = System.Guid.NewGuid.ToString()
            Me.Programma = "EpiX15"
            Me.Protetto = False
            Me.Bloccato = False
            Me.Preferito = False

            Me.Codice = "Gene_" & Me.GUID

        End Sub


#End Region
        ''' <summary>
        ''' Free text that is written as-is and read back as the raw element content.
        ''' </summary>
        Public Property PompaCalore As String = ""
        Public Property Cogeneratore As String = ""

#Region "Property"

#Region "DatiStd"
        ''' <summary>
        ''' The detail objects are created here because ReadXml assigns their members directly and
        ''' never creates them.
        ''' </summary>
        Public Property pDati100 As New GeneratoreDettagli
        Public Property pDati30 As New GeneratoreDettagli
        Public Property pDati0 As New GeneratoreDettagli
        Public Property pDatiACS As New GeneratoreDettagli
        ''' <summary>
        ''' Plain text round-tripped through the RicavatoDa element; it defaults to empty.
        ''' </summary>
        Public Property RicavatoDa As String = ""

#End Region

#End Region

    End Class

End Namespace
