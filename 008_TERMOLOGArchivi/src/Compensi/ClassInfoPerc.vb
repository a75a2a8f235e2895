' Builds an XML input file describing the current project and its amounts, and reads back a
' results XML file into a tree of percentage/fee pairs. CreaFileJSON pulls data from the project,
' the scenario and database records and streams them into a fixed temp folder. GetRisultati loads
' that folder's results file into a ClassInfoPerc. ClassInfoPerc owns four section objects, each
' holding InfoPerc entries and writing or reading them in a fixed order. Reading depends on that
' order, because each entry checks the current node name before it consumes anything.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Xml.Schema


Namespace Compensi

    Public Module HelperCompensi

        ''' <summary>
        ''' The folder is created on every access when it is missing, so FileInput and FileRisultati
        ''' can be used as write targets without checking first.
        ''' </summary>
        ReadOnly Property SottoCartellaTemp As String
            Get
                Dim cartellaCompensi = System.IO.Path.Combine(ClGlobal.folderTemp, "Compensi")
                If Not System.IO.Directory.Exists(cartellaCompensi) Then
                    System.IO.Directory.CreateDirectory(cartellaCompensi)
                End If
                Return cartellaCompensi
            End Get
        End Property

        ''' <summary>
        ''' Fixed file names inside the shared subfolder; the input and results files always sit
        ''' side by side.
        ''' </summary>
        ReadOnly Property FileInput As String
            Get
                Return System.IO.Path.Combine(SottoCartellaTemp, "compensi110.xml")
            End Get
        End Property
        ReadOnly Property FileRisultati As String
            Get
                Return System.IO.Path.Combine(SottoCartellaTemp, "RisultatiCompensi110.xml")
            End Get
        End Property

        ''' <summary>
        ''' Returns True only if the whole document was written without error and the file then
        ''' exists. Any exception, including one from a database lookup or an invalid element name,
        ''' sends control to ErroreScrittura and returns False.
        ''' </summary>
        Public Function CreaFileJSON(progettoCorrente As clProgetto,
                                     scenarioSuperBonus As TERMOLOG.Archivi.Certificazione.Scenario,
                                     fileXML As String,
                                     superficie As Single,
                                     costoMQ As Single,
                                     selezione As String,
                                     salvaFile As Boolean,
                                     nomeUnità As String) As Boolean
            On Error GoTo ErroreScrittura

            ' The extension check ignores case, so "dati" becomes "dati.xml" and "DATI.XML" is
            ' left as it is.
            If Not fileXML.ToLower.EndsWith(".xml") Then
                fileXML = fileXML & ".xml"
            End If
            ' Deleting first means a failed write never leaves an old file behind that File.Exists
            ' would report as success.
            If File.Exists(fileXML) Then
                File.Delete(fileXML)
            End If

            Dim sw As New StreamWriter(fileXML)
            Dim writer As New XmlTextWriter(sw)

            writer.WriteStartDocument()
            writer.WriteStartElement("compensi")

            If Not progettoCorrente Is Nothing Then
                writer.WriteElementString("edificio", progettoCorrente.Descrizione)
                writer.WriteElementString("indirizzo", progettoCorrente.Indirizzo)
                writer.WriteElementString("civico", progettoCorrente.NCivico)
                writer.WriteElementString("citta", progettoCorrente.Comune)
                writer.WriteElementString("provincia", progettoCorrente.istanzaComune.Provincia)
                ' Zones are indexed from 1 through gb_numZone, so the loop adds up each zone's
                ' gross area. For example, zones of 80 and 45.5 give 125.5.
                Dim slpTotale As Double = 0
                For indiceZona = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                    slpTotale += progettoCorrente.IstanzaProprieta.gb_Zone(indiceZona).SLorda
                Next
                ' A nonzero superficie overrides the zone total: superficie 100 writes "100"
                ' whatever the zones add up to. Str puts a leading space before positive numbers,
                ' which Trim removes.
                writer.WriteElementString("slp", IIf(superficie <> 0, Str(superficie).Trim, Str(slpTotale).Trim))
                ' The element is written only when the flag is true, so readers must treat a
                ' missing "vincolato" as false.
                If progettoCorrente.EdificioVincolato Then
                    writer.WriteElementString("vincolato", progettoCorrente.EdificioVincolato)
                End If

                ' The committente block is written only for a positive ID; the record's own
                ' WriteXml fills the element between the start and end tags.
                If progettoCorrente.IDCommittente > 0 Then
                    Dim committente As New Elementi.clAnagrafica
                    committente.RetrieveFromDbSqlce(progettoCorrente.IDCommittente)

                    writer.WriteStartElement("committente")
                    committente.WriteXml(writer)
                    writer.WriteEndElement()
                End If
            End If


            Dim progettisti As Elementi.clAnagrafica
            progettisti = New Elementi.clAnagrafica
            ' The progettista element appears only when the lookup reports success; otherwise the
            ' document simply has no such element.
            If progettisti.RetrieveFromDbSqlce(0, True) Then
                writer.WriteStartElement("progettista")
                progettisti.WriteXml(writer)
                writer.WriteEndElement()

            End If

            If Not scenarioSuperBonus Is Nothing Then

                writer.WriteStartElement("importi")

                ' Each dictionary key becomes an element name. A key that is not a valid XML name
                ' raises an error and makes the function return False.
                Dim dizionarioValori = scenarioSuperBonus.ValutazioneDetrazioni.CreaDizionarioCompensi

                For Each item As KeyValuePair(Of String, Single) In dizionarioValori
                    writer.WriteElementString(item.Key, Str(item.Value).Trim)
                Next

                writer.WriteEndElement()
            End If

            ' Zero or negative costs are left out, and so is the element.
            If costoMQ > 0 Then
                writer.WriteElementString("costoMQ", Str(costoMQ).Trim)
            End If


            If salvaFile Then
                writer.WriteElementString("percorsoFile", TERMOLOG.Strumenti.Programma.PathRelXCorrente)
            End If
            If nomeUnità <> "" Then
                writer.WriteElementString("nomeUnita", nomeUnità)
            End If
            ' selezione must not be Nothing, because Trim on it raises an error that leads to the
            ' handler. A blank or whitespace-only value writes nothing. Otherwise the untrimmed
            ' text is written together with a fixed selBonus marker.
            If selezione.Trim <> "" Then
                writer.WriteElementString("selezione", selezione)
                writer.WriteElementString("selBonus", "ape")
            End If


            writer.WriteEndElement()

            writer.WriteEndDocument()

            writer.Close()
            sw.Close()
            ' Any failure while writing jumps to the handler below and returns False; otherwise
            ' the result tells whether a file exists at this path.
            Return File.Exists(fileXML)
ErroreScrittura:
            ' GoTo -1 clears the active error. Without it, the Resume Next below would not take
            ' effect inside the handler, and a failure while closing would leave the function
            ' unhandled.
            On Error GoTo -1
            On Error Resume Next
            writer.Close()
            sw.Close()
            Return False
        End Function

        ''' <summary>
        ''' Errors are suppressed, so the caller always gets an instance. A missing or unreadable
        ''' file leaves it with default, all-zero sections.
        ''' </summary>
        Function GetRisultati(fileXML As String) As ClassInfoPerc
            On Error Resume Next
            Dim risultati As New ClassInfoPerc
            risultati.Carica(fileXML)
            Return risultati

        End Function

    End Module


    ''' <summary>
    ''' Root of the results tree. Salva and Carica wrap WriteXml and ReadXml with file streams. Each
    ''' section is written only when it is not Nothing, and it is always recreated when read.
    ''' </summary>
    <Serializable()>
    Public Class ClassInfoPerc
        Implements IXmlSerializable

        ''' <summary>
        ''' One percentage/fee pair. It is written as an element with attributes P and C under a
        ''' name chosen by the owning section.
        ''' </summary>
        <Serializable()>
        Public Class InfoPerc
            Public Property Percentuale As Double
            Public Property Compenso As Double

            ''' <summary>
            ''' Pairs with a fee of zero or less are skipped entirely; on reading, the missing
            ''' element gives 0 for both values.
            ''' </summary>
            Public Sub WriteXml(writer As XmlWriter, nome As String)
                On Error Resume Next
                If Compenso > 0 Then
                    writer.WriteStartElement(nome)
                    ' Str writes a period as the decimal separator whatever the culture, and Val
                    ' reads it back the same way. A leading space such as " 12.5" is ignored by
                    ' Val.
                    writer.WriteAttributeString("P", Str(Percentuale))
                    writer.WriteAttributeString("C", Str(Compenso))
                    writer.WriteEndElement()
                End If
            End Sub
            ''' <summary>
            ''' Consumes the element only if the reader is on an element with the expected name.
            ''' Otherwise the reader is left in place for the next entry, so callers must ask for
            ''' the names in the same order WriteXml used.
            ''' </summary>
            Public Sub ReadXml(reader As XmlReader, nome As String)
                On Error Resume Next

                ' An empty name means the reader is not on a named node yet, for example before
                ' the first read. MoveToContent advances it to the next element.
                If reader.Name = "" Then
                    reader.MoveToContent()
                End If


                If reader.Name = nome Then
                    Percentuale = Val(reader.GetAttribute("P"))
                    Compenso = Val(reader.GetAttribute("C"))

                    reader.ReadStartElement(nome)
                    reader.ReadEndElement()

                Else
                    ' Resetting to zero makes an absent element read the same as a pair that was
                    ' skipped on writing.
                    Percentuale = 0
                    Compenso = 0
                End If

            End Sub

        End Class

        ''' <summary>
        ''' Building-works section: a maximum value plus five pairs, written and read in the order
        ''' Edil, CoibTrainante, CoibTrainato, Serr, Barr.
        ''' </summary>
        <Serializable()>
        Public Class InfoEdilizia
            Implements IXmlSerializable

            Public Property MassimiPerCategoria As Double
            Public Property Edilizia As New InfoPerc
            Public Property CoibentazioneTrainante As New InfoPerc
            Public Property CoibentazioneTrainato As New InfoPerc
            Public Property Serramenti As New InfoPerc
            Public Property BarriereArchitettoniche As New InfoPerc


            Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
                Return Nothing
            End Function

            ''' <summary>
            ''' The maximum is always written, even when it is zero; the child pairs appear only
            ''' when their fee is positive.
            ''' </summary>
            Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
                On Error Resume Next

                writer.WriteStartElement("InfoEdilizia")
                writer.WriteAttributeString("Massimi", Str(MassimiPerCategoria))

                Edilizia.WriteXml(writer, "Edil")
                CoibentazioneTrainante.WriteXml(writer, "CoibTrainante")
                CoibentazioneTrainato.WriteXml(writer, "CoibTrainato")
                Serramenti.WriteXml(writer, "Serr")
                BarriereArchitettoniche.WriteXml(writer, "Barr")


                writer.WriteEndElement()

            End Sub

            ''' <summary>
            ''' If the reader is not on an InfoEdilizia element, nothing is consumed and the current
            ''' values stay, so the next section can still match.
            ''' </summary>
            Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
                On Error Resume Next

                If reader.Name = "" Then
                    reader.MoveToContent()
                End If


                If reader.Name = "InfoEdilizia" Then
                    MassimiPerCategoria = Val(reader.GetAttribute("Massimi"))

                    reader.ReadStartElement("InfoEdilizia")

                    ' The order must match WriteXml. Each call either consumes its own element or
                    ' leaves the reader on the next one.
                    Edilizia.ReadXml(reader, "Edil")
                    CoibentazioneTrainante.ReadXml(reader, "CoibTrainante")
                    CoibentazioneTrainato.ReadXml(reader, "CoibTrainato")
                    Serramenti.ReadXml(reader, "Serr")
                    BarriereArchitettoniche.ReadXml(reader, "Barr")

                    ' The closing tag is consumed only when the reader is actually on it, which
                    ' keeps the reader aligned for the following section.
                    If reader.Name = "InfoEdilizia" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()

                    End If

                End If


            End Sub


        End Class

        ''' <summary>
        ''' Mechanical-systems section with four pairs in the order H, BACS, Inc, Idro. It reads and
        ''' writes the same way as InfoEdilizia.
        ''' </summary>
        <Serializable()>
        Public Class InfoMeccanici
            Implements IXmlSerializable

            Public Property MassimiPerCategoria As Double
            Public Property Riscaldamento As New InfoPerc
            Public Property BACS As New InfoPerc
            Public Property Antincendio As New InfoPerc
            Public Property Idrosanitario As New InfoPerc


            Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
                Return Nothing
            End Function

            Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
                On Error Resume Next

                writer.WriteStartElement("InfoMeccanici")
                writer.WriteAttributeString("Massimi", Str(MassimiPerCategoria))

                Riscaldamento.WriteXml(writer, "H")
                BACS.WriteXml(writer, "BACS")
                Antincendio.WriteXml(writer, "Inc")
                Idrosanitario.WriteXml(writer, "Idro")

                writer.WriteEndElement()

            End Sub

            Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
                On Error Resume Next

                If reader.Name = "" Then
                    reader.MoveToContent()
                End If


                If reader.Name = "InfoMeccanici" Then
                    MassimiPerCategoria = Val(reader.GetAttribute("Massimi"))

                    reader.ReadStartElement("InfoMeccanici")

                    Riscaldamento.ReadXml(reader, "H")
                    BACS.ReadXml(reader, "BACS")
                    Antincendio.ReadXml(reader, "Inc")
                    Idrosanitario.ReadXml(reader, "Idro")


                    If reader.Name = "InfoMeccanici" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()

                    End If

                End If


            End Sub


        End Class

        ''' <summary>
        ''' Electrical section with five pairs in the order El, Foto, Acc, Col, T. It follows the
        ''' same read and write pattern as the other sections.
        ''' </summary>
        <Serializable()>
        Public Class InfoElettrici
            Implements IXmlSerializable

            Public Property MassimiPerCategoria As Double
            Public Property Elettrico As New InfoPerc
            Public Property Fotovoltaico As New InfoPerc
            Public Property Accumulo As New InfoPerc
            Public Property Colonnine As New InfoPerc
            Public Property Ascensori As New InfoPerc


            Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
                Return Nothing
            End Function

            Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
                On Error Resume Next

                writer.WriteStartElement("InfoElettrici")
                writer.WriteAttributeString("Massimi", Str(MassimiPerCategoria))

                Elettrico.WriteXml(writer, "El")
                Fotovoltaico.WriteXml(writer, "Foto")
                Accumulo.WriteXml(writer, "Acc")
                Colonnine.WriteXml(writer, "Col")
                Ascensori.WriteXml(writer, "T")

                writer.WriteEndElement()

            End Sub

            Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
                On Error Resume Next

                If reader.Name = "" Then
                    reader.MoveToContent()
                End If


                If reader.Name = "InfoElettrici" Then
                    MassimiPerCategoria = Val(reader.GetAttribute("Massimi"))

                    reader.ReadStartElement("InfoElettrici")

                    Elettrico.ReadXml(reader, "El")
                    Fotovoltaico.ReadXml(reader, "Foto")
                    Accumulo.ReadXml(reader, "Acc")
                    Colonnine.ReadXml(reader, "Col")
                    Ascensori.ReadXml(reader, "T")


                    If reader.Name = "InfoElettrici" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()

                    End If

                End If


            End Sub


        End Class


        ''' <summary>
        ''' Single-pair section; its only child element is named Strut.
        ''' </summary>
        <Serializable()>
        Public Class InfoStrutture
            Implements IXmlSerializable

            Public Property MassimiPerCategoria As Double
            Public Property Strutture As New InfoPerc


            Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
                Return Nothing
            End Function

            Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
                On Error Resume Next

                writer.WriteStartElement("InfoStrutture")
                writer.WriteAttributeString("Massimi", Str(MassimiPerCategoria))

                Strutture.WriteXml(writer, "Strut")

                writer.WriteEndElement()

            End Sub

            Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
                On Error Resume Next

                If reader.Name = "" Then
                    reader.MoveToContent()
                End If


                If reader.Name = "InfoStrutture" Then
                    MassimiPerCategoria = Val(reader.GetAttribute("Massimi"))

                    reader.ReadStartElement("InfoStrutture")

                    Strutture.ReadXml(reader, "Strut")

                    If reader.Name = "InfoStrutture" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()

                    End If

                End If


            End Sub


        End Class

        ''' <summary>
        ''' Written only when not null or empty; on reading it is set only if its element comes
        ''' first inside the root.
        ''' </summary>
        Public Property PathCompenso As String
        Public Property OpereEdilizie As New InfoEdilizia
        Public Property ImpiantiMeccanici As New InfoMeccanici
        Public Property ImpiantiElettrici As New InfoElettrici
        Public Property Strutture As New InfoStrutture

        ''' <summary>
        ''' Writes no XML declaration, only the InfoPerc root element and its content. Errors are
        ''' swallowed, so a failed save leaves no indication to the caller.
        ''' </summary>
        Public Sub Salva(fileName As String)

            On Error Resume Next

            Dim sw As New StreamWriter(fileName)
            Dim writer As New XmlTextWriter(sw)

            WriteXml(writer)

            writer.Close()
            sw.Close()

        End Sub

        Public Sub Carica(fileName As String)
            On Error Resume Next

            ' A missing file leaves every property unchanged instead of resetting it.
            If Not File.Exists(fileName) Then Return

            Dim sr As New StreamReader(fileName)
            Dim reader As New XmlTextReader(sr)

            ReadXml(reader)

            reader.Close()
            sr.Close()

        End Sub


        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' The section order here (edilizia, meccanici, elettrici, strutture) is the order ReadXml
        ''' expects.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("InfoPerc")

            If Not String.IsNullOrEmpty(PathCompenso) Then
                writer.WriteElementString("pathCompenso", PathCompenso)
            End If

            If Not OpereEdilizie Is Nothing Then
                OpereEdilizie.WriteXml(writer)
            End If
            If Not ImpiantiMeccanici Is Nothing Then
                ImpiantiMeccanici.WriteXml(writer)
            End If
            If Not ImpiantiElettrici Is Nothing Then
                ImpiantiElettrici.WriteXml(writer)
            End If
            If Not Strutture Is Nothing Then
                Strutture.WriteXml(writer)
            End If

            writer.WriteEndElement()

        End Sub

        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error Resume Next
            ' ReadStartElement first moves past the XML declaration and whitespace to the root,
            ' which must be named InfoPerc.
            reader.ReadStartElement("InfoPerc")

            If reader.Name = "pathCompenso" Then
                PathCompenso = reader.ReadElementString("pathCompenso")
            End If

            ' Each section is replaced before it is read, so a section missing from the file comes
            ' back with zero values rather than keeping old data.
            OpereEdilizie = New InfoEdilizia
            OpereEdilizie.ReadXml(reader)

            ImpiantiMeccanici = New InfoMeccanici
            ImpiantiMeccanici.ReadXml(reader)

            ImpiantiElettrici = New InfoElettrici
            ImpiantiElettrici.ReadXml(reader)

            Strutture = New InfoStrutture
            Strutture.ReadXml(reader)

            ' Consumes the root's closing tag only when the reader has stopped on it; otherwise
            ' the reader is left where the last section ended.
            If reader.Name = "InfoPerc" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If

        End Sub

    End Class


End Namespace
