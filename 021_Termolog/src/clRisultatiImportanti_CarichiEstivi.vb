' Saves summer cooling-load results to a fixed XML file in a temp folder and rebuilds them from
' it. SalvaXML serializes through WriteXml into memory, writes a ".tmp" file and then swaps it in
' for the real file. CaricaDaXML opens that file and ReadXml rebuilds a new
' clCalcolo_CarichiEstivi, reading sections in the same order WriteXml writes them: description
' and GUID, four output blocks, heated zones with rooms and dispersions, then per-unit result
' dictionaries. WriteXml reads everything from outPRO_C, so outPRO_C must be set first, either by
' MettiDaParteRisultatiImportanti or by a previous ReadXml.
Imports System.Xml
Imports System.Collections.Generic

Public Class clRisultatiImportanti_CarichiEstivi
    Public Property outPRO_C As clCalcolo_CarichiEstivi
    ''' <summary>
    ''' Full path of the results file, recomputed from FolderTemp on every save and load.
    ''' </summary>
    Private p_nomeFileXML As String = ""
    ''' <summary>
    ''' Locates the XML file and is passed to every archive object built while reading.
    ''' </summary>
    Private Property FolderTemp As String = ""
    Public Property ProgettoCorrente As TERMOLOG.Archivi.clProgetto
    Public Property Descrizione As String
    Public Property GUID As String

    ''' <summary>
    ''' Each instance starts with a fresh GUID; ReadXml replaces it only when the file contains a
    ''' "g" element.
    ''' </summary>
    Sub New(ByVal _FolderTemp As String)
        On Error Resume Next
        Me.GUID = System.Guid.NewGuid.ToString

        Me.FolderTemp = _FolderTemp

    End Sub
    ''' <summary>
    ''' The file name is constant, so each temp folder holds at most one results file; hoRisultati
    ''' only tests whether it exists.
    ''' </summary>
    Shared Function RecuperaNomeXML(ByVal FolderTemp As String) As String
        On Error Resume Next
        Return IO.Path.Combine(FolderTemp, "Risultati_CoolingEstivo.xml")

    End Function
    Shared Function hoRisultati(ByVal FolderTemp As String) As Boolean
        Return IO.File.Exists(RecuperaNomeXML(FolderTemp))
    End Function
    ''' <summary>
    ''' The whole document is built in memory before any file is touched, so an existing results
    ''' file is replaced only once serialization has finished.
    ''' </summary>
    Sub SalvaXML()
        Me.p_nomeFileXML = RecuperaNomeXML(Me.FolderTemp)
        Dim memoria As New IO.MemoryStream()
        Dim writer As New System.IO.StreamWriter(memoria)
        Dim xlwriter As New System.Xml.XmlTextWriter(writer)

        Me.WriteXml(xlwriter)
        ' Closing the writers flushes buffered text into memoria; MemoryStream.ToArray still
        ' returns the data after the stream is closed.
        xlwriter.Close()
        writer.Close()
        Dim fileTemp As String = Me.p_nomeFileXML & ".tmp"
        IO.File.WriteAllBytes(fileTemp, memoria.ToArray())
        ' File.Replace requires the destination to exist, so the first save moves the temporary
        ' file into place instead.
        If IO.File.Exists(Me.p_nomeFileXML) Then
            IO.File.Replace(fileTemp, Me.p_nomeFileXML, Nothing)
        Else
            IO.File.Move(fileTemp, Me.p_nomeFileXML)
        End If
    End Sub
    ''' <summary>
    ''' A missing file leaves the object as it was, including outPRO_C.
    ''' </summary>
    Public Sub CaricaDaXML()
        On Error Resume Next
        Me.p_nomeFileXML = RecuperaNomeXML(Me.FolderTemp)
        Dim objFile As New IO.FileInfo(Me.p_nomeFileXML)
        If Not objFile.Exists Then Exit Sub

        Dim sr = New System.IO.StreamReader(Me.p_nomeFileXML)
        Dim reader = New Xml.XmlTextReader(sr)
        ' With no resolver, the reader does not fetch external resources such as DTDs that the
        ' file refers to.
        reader.XmlResolver = Nothing


        Me.ReadXml(reader)
        reader.Close()
        sr.Close()
    End Sub

    ''' <summary>
    ''' The reader must sit just before the "Risultati" element; each section is consumed in
    ''' sequence, so any change to the element order in WriteXml must be made here too.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next

        ' "d" and "g" are optional because WriteXml omits them when empty; a missing description
        ' becomes "", while a missing GUID keeps the current value.
        reader.ReadStartElement("Risultati")
        If reader.Name = "d" Then
            Me.Descrizione = reader.ReadElementString()
        Else
            Me.Descrizione = ""
        End If
        If reader.Name = "g" Then
            Me.GUID = reader.ReadElementString()
        End If

        ' Replaces any previous outPRO_C with a new calculation object that has only the project
        ' and folder set, then fills it from the file.
        outPRO_C = New clCalcolo_CarichiEstivi(Nothing, Me.ProgettoCorrente, Me.FolderTemp, Nothing, Nothing)
        outPRO_C.outPRO_C_Ext = New clCalcolo_CarichiEstivi_OUTPUT_DatiEsterni
        outPRO_C.outPRO_C_Irr = New clCalcolo_CarichiEstivi_OUTPUT_Irr
        outPRO_C.outPRO_C_Con_Accumulo = New clCalcolo_CarichiEstivi_OUTPUT
        outPRO_C.outPRO_C_Senza_Accumulo = New clCalcolo_CarichiEstivi_OUTPUT

        ' These four blocks are read in the same order WriteXml writes them: external data,
        ' irradiance, with storage, without storage.
        outPRO_C.outPRO_C_Ext.ReadXml(reader)
        outPRO_C.outPRO_C_Irr.ReadXml(reader)
        outPRO_C.outPRO_C_Con_Accumulo.ReadXml(reader)
        outPRO_C.outPRO_C_Senza_Accumulo.ReadXml(reader)

        ' The zone collection is created even when the file has no "ZoneRiscaldate" section, so
        ' later code finds an empty collection rather than the old one.
        outPRO_C.ZoneRiscaldate_conRAFF = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate(Me.ProgettoCorrente, Me.FolderTemp, False)

        If reader.Name = "ZoneRiscaldate" Then

            reader.ReadStartElement("ZoneRiscaldate")
            While reader.Name = "ZonaRiscaldata"
                reader.ReadStartElement("ZonaRiscaldata")

                Dim ZoneRiscaldate As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(Me.ProgettoCorrente, Me.FolderTemp)

                ' Val undoes Str from WriteXml: an Id of 5 is written as " 5" with a leading
                ' space, and Val(" 5") gives 5 again.
                If reader.Name = "Id" Then ZoneRiscaldate.Id = Val(reader.ReadElementString("Id"))
                If reader.Name = "Nome" Then ZoneRiscaldate.Descrizione = reader.ReadElementString("Nome")
                If reader.Name = "GUID_UI" Then ZoneRiscaldate.GUID_UI = reader.ReadElementString("GUID_UI")

                ZoneRiscaldate.collLocali = New TERMOLOG.Archivi.Edificio.clCollezioneLocali_11300(Me.ProgettoCorrente, Me.FolderTemp)
                While reader.Name = "Locale"
                    reader.ReadStartElement("Locale")
                    Dim locDaAggiungere As New TERMOLOG.Archivi.Edificio.clLocale_11300(Me.ProgettoCorrente, Me.FolderTemp)
                    If reader.Name = "Id" Then locDaAggiungere.Id = Val(reader.ReadElementString("Id"))
                    If reader.Name = "Nome" Then locDaAggiungere.Descrizione = reader.ReadElementString("Nome")

                    ' Each room's two result blocks come before its dispersions, matching the
                    ' write order.
                    locDaAggiungere.outPRO_C_Con_Accumulo.ReadXml(reader)
                    locDaAggiungere.outPRO_C_Senza_Accumulo.ReadXml(reader)

                    ' Each dispersion holds its own fields followed by its two result blocks; the
                    ' closing tag is consumed before the loop tests for the next one.
                    While reader.Name = "Dispersione"
                        reader.ReadStartElement("Dispersione")
                        Dim dispNuova As New TERMOLOG.Archivi.Edificio.clDispersione_11300
                        dispNuova.ReadXml(reader)
                        dispNuova.outPRO_C_Con_Accumulo.ReadXml(reader)
                        dispNuova.outPRO_C_Senza_Accumulo.ReadXml(reader)
                        locDaAggiungere.collDispersioni.Add(dispNuova)
                        reader.ReadEndElement()
                    End While
                    ZoneRiscaldate.collLocali.Add(locDaAggiungere)
                    reader.ReadEndElement()
                End While

                outPRO_C.ZoneRiscaldate_conRAFF.Add(ZoneRiscaldate)

                reader.ReadEndElement()
            End While

            reader.ReadEndElement()
        End If

        If reader.Name = "UnitaImmobiliari_Con" Then
            reader.ReadStartElement("UnitaImmobiliari_Con")
            While reader.Name = "UI_Con"
                reader.ReadStartElement("UI_Con")
                ' GUID_UI must be the first child of each unit, because it becomes the dictionary
                ' key for the results that follow.
                Dim GUID_UI As String = reader.ReadElementString("GUID_UI")
                Dim out As New clCalcolo_CarichiEstivi_OUTPUT
                out.ReadXml(reader)
                outPRO_C.dictionaryUI_Con_Accumulo.Add(GUID_UI, out)
                ' The closing tag is consumed only when the reader is actually on it, so a unit
                ' whose results ended early does not make the reader skip the next element.
                If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End While
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
        If reader.Name = "UnitaImmobiliari_Senza" Then
            reader.ReadStartElement("UnitaImmobiliari_Senza")
            While reader.Name = "UI_Senza"
                reader.ReadStartElement("UI_Senza")
                Dim GUID_UI As String = reader.ReadElementString("GUID_UI")
                Dim out As New clCalcolo_CarichiEstivi_OUTPUT
                out.ReadXml(reader)
                outPRO_C.dictionaryUI_Senza_Accumulo.Add(GUID_UI, out)
                If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End While
            If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
        ' Closes the root "Risultati" element.
        If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()

    End Sub
    ''' <summary>
    ''' The three container elements are always written, even when empty, while "d" and "g" are
    ''' skipped when their value is an empty string.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartDocument()
        writer.WriteStartElement("Risultati")
        If Me.Descrizione <> "" Then
            writer.WriteElementString("d", Me.Descrizione)
        End If
        If Me.GUID <> "" Then
            writer.WriteElementString("g", Me.GUID)
        End If


        outPRO_C.outPRO_C_Ext.WriteXml(writer)
        outPRO_C.outPRO_C_Irr.WriteXml(writer)
        outPRO_C.outPRO_C_Con_Accumulo.WriteXml(writer)
        outPRO_C.outPRO_C_Senza_Accumulo.WriteXml(writer)

        writer.WriteStartElement("ZoneRiscaldate")
        For Each zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In outPRO_C.ZoneRiscaldate_conRAFF
            writer.WriteStartElement("ZonaRiscaldata")
            ' Str puts a leading space before non-negative numbers; ReadXml reads the value back
            ' with Val.
            writer.WriteElementString("Id", Str(zona.Id))
            writer.WriteElementString("Nome", zona.Descrizione)
            writer.WriteElementString("GUID_UI", zona.GUID_UI)
            For Each locale As TERMOLOG.Archivi.Edificio.clLocale_11300 In zona.collLocali
                writer.WriteStartElement("Locale")
                writer.WriteElementString("Id", Str(locale.Id))
                writer.WriteElementString("Nome", locale.Descrizione)

                locale.outPRO_C_Con_Accumulo.WriteXml(writer)
                locale.outPRO_C_Senza_Accumulo.WriteXml(writer)
                ' Each dispersion writes its own fields first and then its two result blocks,
                ' which is the order ReadXml expects.
                For Each Disp As TERMOLOG.Archivi.Edificio.clDispersione_11300 In locale.collDispersioni
                    writer.WriteStartElement("Dispersione")
                    Disp.WriteXml(writer)

                    Disp.outPRO_C_Con_Accumulo.WriteXml(writer)
                    Disp.outPRO_C_Senza_Accumulo.WriteXml(writer)

                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()
            Next
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("UnitaImmobiliari_Con")
        ' Unit results are written once per dictionary entry, keyed by the unit GUID, so the keys
        ' reloaded by ReadXml match those that were saved.
        For Each couple As KeyValuePair(Of String, clCalcolo_CarichiEstivi_OUTPUT) In outPRO_C.dictionaryUI_Con_Accumulo
            writer.WriteStartElement("UI_Con")
            writer.WriteElementString("GUID_UI", couple.Key)

            couple.Value.WriteXml(writer)

            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("UnitaImmobiliari_Senza")
        For Each couple As KeyValuePair(Of String, clCalcolo_CarichiEstivi_OUTPUT) In outPRO_C.dictionaryUI_Senza_Accumulo
            writer.WriteStartElement("UI_Senza")
            writer.WriteElementString("GUID_UI", couple.Key)

            couple.Value.WriteXml(writer)

            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

        ' Closes "Risultati"; WriteStartDocument at the top only adds the XML declaration and
        ' needs no matching end call here.
        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Keeps a reference to the given calculation so that a later SalvaXML writes its results;
    ''' later changes to that instance also show up in what gets saved.
    ''' </summary>
    Public Sub MettiDaParteRisultatiImportanti(ByVal istanzaCarichiEstivi As clCalcolo_CarichiEstivi)
        On Error Resume Next
        'riversa qui tutte le cose che mi servono (carichi , pot invernale / estiva)
        Me.outPRO_C = istanzaCarichiEstivi


    End Sub
End Class
