' Saves the results of a project's heating calculation to an XML file in the temporary folder and
' rebuilds them from that file. The file name depends on the calculation scope and GUID given to
' the constructor. SalvaXML and CaricaDaXML both get the name from RecuperaNomeXML, so a load with
' the same scope and GUID finds the file an earlier save wrote. Results enter the object through
' MettiDaParteRisultati from a finished calculation, or through ReadXml. WriteXml nests the
' project totals, then the heated zones with their ZNR_SERRA entries, rooms and losses, then the
' unheated zones and sunspaces with their losses. ReadXml expects elements in exactly that order.
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Public Class clSalvataggio_Progetto_H
    Private QuantoCalcolo As E_QUANTO_CALCOLO
    Private Edificio As Edificio
    Private progettoCorrente As clProgetto
    ''' <summary>
    ''' Holds the path last derived by SalvaXML or CaricaDaXML; nothing else sets it.
    ''' </summary>
    Private p_nomeFileXML As String = ""
    Private FolderTemp As String = ""
    Private GUID As String = ""


    ''' <summary>
    ''' Salva e carica in XML i risultati del calcolo
    ''' </summary>
    ''' <remarks>il progetto è composto da piu zone, ogni zona ha piu locali, ogni locale ha n dispersioni che si differenziano per: Trasmissione, ventilazione o ponti termici</remarks>
    Public Sub New(_QuantoCalcolo As E_QUANTO_CALCOLO,
    _Edificio As Edificio, _progettoCorrente As clProgetto,
    _FolderTemp As String, _GUID As String)
        On Error Resume Next
        Me.QuantoCalcolo = _QuantoCalcolo
        Me.Edificio = _Edificio
        Me.progettoCorrente = _progettoCorrente
        Me.FolderTemp = _FolderTemp
        Me.GUID = _GUID
    End Sub


    ''' <summary>
    ''' The whole project uses one fixed name, while a single unit or heated zone appends the GUID,
    ''' so each unit or zone has its own file; for example Una_Zona_Riscaldata with GUID G gives
    ''' FolderTemp\Risultati_Progetto_ZR_G.xml. Any other scope matches no case and leaves the
    ''' result Nothing.
    ''' </summary>
    Public Shared Function RecuperaNomeXML(QuantoCalcolo As E_QUANTO_CALCOLO, FolderTemp As String, GUID As String) As String
        On Error Resume Next
        Select Case QuantoCalcolo
            Case E_QUANTO_CALCOLO.Tutto
                'File di calcolo progetto intero
                RecuperaNomeXML = IO.Path.Combine(FolderTemp, "Risultati_Progetto" & ".xml")

            Case E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                RecuperaNomeXML = IO.Path.Combine(FolderTemp, "Risultati_Progetto_UI_" & GUID & ".xml")

            Case E_QUANTO_CALCOLO.Una_Zona_Riscaldata
                RecuperaNomeXML = IO.Path.Combine(FolderTemp, "Risultati_Progetto_ZR_" & GUID & ".xml")

        End Select
    End Function

    Public Sub SalvaXML()

        p_nomeFileXML = RecuperaNomeXML(QuantoCalcolo, FolderTemp, GUID)

        ' The StreamWriter creates the file or overwrites it, so each save replaces the earlier
        ' results for the same scope and GUID.
        Dim streamWriter As New IO.StreamWriter(p_nomeFileXML)
        Try
            Dim xmlWriter As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(streamWriter)

            Me.WriteXml(xmlWriter)

            ' Closing the XML writer first pushes its buffered output into the stream; the Finally
            ' still closes the stream if WriteXml throws.
            xmlWriter.Close()
        Finally
            streamWriter.Close()
        End Try

    End Sub

    Public Sub CaricaDaXML()
        On Error Resume Next

        p_nomeFileXML = RecuperaNomeXML(QuantoCalcolo, FolderTemp, GUID)

        Dim Info As New IO.FileInfo(p_nomeFileXML)

        ' A missing file is not treated as an error: the method returns and the three result
        ' fields keep what they already held.
        If Not Info.Exists Then Exit Sub

        Dim streamReader As New IO.StreamReader(p_nomeFileXML)
        Dim xmlReader As New System.Xml.XmlTextReader(streamReader)
        ' With no resolver, the reader does not fetch any external DTD or entity that the file
        ' refers to.
        xmlReader.XmlResolver = Nothing

        Me.ReadXml(xmlReader)

        xmlReader.Close()
        streamReader.Close()

    End Sub

    ''' <summary>
    ''' Either MettiDaParteRisultati or ReadXml fills these fields, and WriteXml reads them.
    ''' </summary>
    Public outPRO_H As clOUTPUT_PRO_H
    Public outPRO_H_ZoneRiscaldate As clCollezione_ZoneRiscaldate
    Public outPRO_H_ZNR_e_SerreSolari As clCollezione_ZoneConfinanti


    Public Sub ReadXml(reader As System.Xml.XmlReader)

        On Error Resume Next

        ' On Error Resume Next means a failed read skips only that statement, so parsing goes on
        ' from wherever the reader stopped.
        reader.ReadStartElement("Risultati")

        'Leggo il progetto
        outPRO_H = New clOUTPUT_PRO_H
        outPRO_H.ReadXml(reader)

        'ZONE RISCALDATE
        outPRO_H_ZoneRiscaldate = New clCollezione_ZoneRiscaldate(progettoCorrente, FolderTemp, False)
        If reader.Name = "ZoneRiscaldate" Then
            reader.ReadStartElement("ZoneRiscaldate")

            Do While reader.Name = "ZonaRiscaldata"

                reader.ReadStartElement("ZonaRiscaldata")

                Dim ZonaRiscaldata = New clZonaRiscaldata_11300(progettoCorrente, FolderTemp)
                ' Id, Nome and GUID_UI are each optional and are read only when the reader is on
                ' them, in this order. Val turns the text that Str wrote back into a number, for
                ' example " 12" becomes 12.
                If reader.Name = "Id" Then ZonaRiscaldata.Id = Val(reader.ReadElementString("Id"))
                If reader.Name = "Nome" Then ZonaRiscaldata.Descrizione = reader.ReadElementString("Nome")
                If reader.Name = "GUID_UI" Then ZonaRiscaldata.GUID_UI = reader.ReadElementString("GUID_UI")

                ' The zone's totals come right after its header fields, before any ZNR_SERRA
                ' entry.
                ZonaRiscaldata.outPRO_H.ReadXml(reader)

                ZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare = New clZR_Collezione_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
                While reader.Name = "ZNR_SERRA"
                    reader.ReadStartElement("ZNR_SERRA")
                    Dim c = New clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
                    If reader.Name = "Id" Then c.IDZNR = Val(reader.ReadElementString("Id"))
                    If reader.Name = "Nome" Then c.DescrizioneZNR = reader.ReadElementString("Nome")

                    c.ReadXml(reader)
                    ZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare.Add(c)
                    reader.ReadEndElement()
                End While


                'LOCALI
                ZonaRiscaldata.collLocali = New clCollezioneLocali_11300(progettoCorrente, FolderTemp)
                ' Rooms follow the ZNR_SERRA entries directly, so the loop runs only while the
                ' reader sits on another Locale start tag.
                Do While reader.Name = "Locale"
                    reader.ReadStartElement("Locale")

                    Dim Locale = New clLocale_11300(progettoCorrente, FolderTemp)
                    If reader.Name = "Id" Then Locale.Id = Val(reader.ReadElementString("Id"))
                    If reader.Name = "Nome" Then Locale.Descrizione = reader.ReadElementString("Nome")

                    Locale.outPRO_H.ReadXml(reader)

                    'DISPERSIONI
                    Do While reader.Name = "Dispersione"
                        reader.ReadStartElement("Dispersione")

                        Dim dispersione = New clDispersione_11300
                        dispersione.outPRO_H.ReadXml(reader)
                        Locale.collDispersioni.Add(dispersione)

                        ' The closing tag is consumed only when the reader is on it, so the loop
                        ' condition then tests the next sibling.
                        If reader.Name = "Dispersione" And reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                    Loop

                    ZonaRiscaldata.collLocali.Add(Locale)

                    If reader.Name = "Locale" And reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                Loop

                Me.outPRO_H_ZoneRiscaldate.Add(ZonaRiscaldata)

                If reader.Name = "ZonaRiscaldata" And reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            Loop

            If reader.Name = "ZoneRiscaldate" And reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If


        'ZONE NON RISCALDATE
        outPRO_H_ZNR_e_SerreSolari = New clCollezione_ZoneConfinanti(progettoCorrente, FolderTemp)
        If reader.Name = "ZoneNON_e_SerreSolari" Then
            reader.ReadStartElement("ZoneNON_e_SerreSolari")

            Do While reader.Name = "ZoneNON_e_SerraSolare"
                reader.ReadStartElement("ZoneNON_e_SerraSolare")

                Dim ZoneNON_e_SerreSolari = New clZonaConfinante(progettoCorrente, FolderTemp)
                If reader.Name = "Id" Then ZoneNON_e_SerreSolari.Id = Val(reader.ReadElementString("Id"))
                If reader.Name = "Nome" Then ZoneNON_e_SerreSolari.Descrizione = reader.ReadElementString("Nome")

                ZoneNON_e_SerreSolari.outPRO_H_ZNR_Serra.ReadXml(reader)

                Do While reader.Name = "Dispersione"
                    reader.ReadStartElement("Dispersione")

                    Dim dispersione = New clDispersione_11300
                    dispersione.outPRO_H.ReadXml(reader)
                    ZoneNON_e_SerreSolari.collDispersioni.Add(dispersione)

                    ' Here the closing tag is consumed without checking the reader's position,
                    ' unlike the heated-zone loops.
                    reader.ReadEndElement()
                Loop

                outPRO_H_ZNR_e_SerreSolari.Add(ZoneNON_e_SerreSolari)

                reader.ReadEndElement()
            Loop

            reader.ReadEndElement()
        End If

        ' The root end tag is consumed only if the reader has reached it.
        If reader.Name = "Risultati" Then
            reader.ReadEndElement()
        End If

    End Sub

    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next

        ' Writes the XML declaration before the Risultati root.
        writer.WriteStartDocument()

        writer.WriteStartElement("Risultati")

        outPRO_H.WriteXml(writer)


        ' The section is always written, even with no zones, which keeps the layout that ReadXml
        ' walks through.
        writer.WriteStartElement("ZoneRiscaldate")
        For Each ZonaRiscaldata In outPRO_H_ZoneRiscaldate


            writer.WriteStartElement("ZonaRiscaldata")

            ' Str puts a leading space before non-negative numbers, for example 7 becomes " 7";
            ' Val ignores that space on reading.
            writer.WriteElementString("Id", Str(ZonaRiscaldata.Id))
            writer.WriteElementString("Nome", ZonaRiscaldata.Descrizione)
            writer.WriteElementString("GUID_UI", ZonaRiscaldata.GUID_UI)

            ZonaRiscaldata.outPRO_H.WriteXml(writer)

            For Each c In ZonaRiscaldata.coll_OUT_INV_PerOgni_ZNR_SerraSolare
                writer.WriteStartElement("ZNR_SERRA")
                writer.WriteElementString("Id", Str(c.IDZNR))
                writer.WriteElementString("Nome", c.DescrizioneZNR)
                c.WriteXml(writer)
                writer.WriteEndElement()
            Next

            For Each Locale In ZonaRiscaldata.collLocali
                writer.WriteStartElement("Locale")

                writer.WriteElementString("Id", Str(Locale.Id))
                writer.WriteElementString("Nome", Locale.Descrizione)

                Locale.outPRO_H.WriteXml(writer)

                For Each dispersione In Locale.collDispersioni
                    writer.WriteStartElement("Dispersione")
                    dispersione.outPRO_H.WriteXml(writer)
                    writer.WriteEndElement()
                Next

                writer.WriteEndElement()
            Next

            writer.WriteEndElement()
        Next

        writer.WriteEndElement()


        ' Written after the heated zones, matching the order in which ReadXml looks for this
        ' section.
        writer.WriteStartElement("ZoneNON_e_SerreSolari")

        For Each ZoneNON_e_SerreSolari In outPRO_H_ZNR_e_SerreSolari
            writer.WriteStartElement("ZoneNON_e_SerraSolare")

            writer.WriteElementString("Id", Str(ZoneNON_e_SerreSolari.Id))
            writer.WriteElementString("Nome", ZoneNON_e_SerreSolari.Descrizione)

            ZoneNON_e_SerreSolari.outPRO_H_ZNR_Serra.WriteXml(writer)

            For Each dispersione In ZoneNON_e_SerreSolari.collDispersioni
                writer.WriteStartElement("Dispersione")
                dispersione.outPRO_H.WriteXml(writer)
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()
        Next

        writer.WriteEndElement()

        writer.WriteEndElement()

    End Sub

    Public Sub MettiDaParteRisultati(ByVal istanzaProgettoH As clCalcoloProgetto)
        On Error Resume Next
        ' Takes the project totals and both zone collections from the finished calculation so that
        ' a later SalvaXML can write them.
        Me.outPRO_H = istanzaProgettoH.outPRO_H
        Me.outPRO_H_ZoneRiscaldate = istanzaProgettoH.ZoneRiscaldate
        Me.outPRO_H_ZNR_e_SerreSolari = istanzaProgettoH.ZoneNON_SerreSolari
    End Sub
End Class
