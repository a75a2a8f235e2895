' Converts the service results to and from XML for IXmlSerializable. WriteXml emits a root
' element, then the scalar fields, then, for each month 0 to 11, one element per month array named
' with the month index appended, then a CentraliTermiche block with one CT per plant. ReadXml
' walks the same sequence and consumes an element only when the reader is on it, so both methods
' must keep identical tag names and order. Zero values are not written, and an absent element
' leaves its target field as it was. Numbers pass through Str and Val, which both use a period as
' decimal separator whatever the culture.
Imports TERMOLOG.Strumenti
Partial Public Class cl_UnitaDiCalcolo_OUTPUT_PerServizio

#Region "Serializzazione XML"
    ''' <summary>
    ''' Does nothing unless the reader is on the root element. Every optional element is consumed
    ''' only when its name is the current one. If an element appears out of the written order, it
    ''' stays unread and the checks after it no longer match.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' An exception in one statement does not end the load. The next statement runs with the
        ' reader wherever it stopped.
        On Error Resume Next

        If reader.Name = "clUnitaDiCalcolo_OUTPUT_PerServizio_2013" Then
            reader.ReadStartElement("clUnitaDiCalcolo_OUTPUT_PerServizio_2013")

            ' Val parses the leading number with a period as decimal separator and ignores the
            ' leading space that Str writes. For example, " 0.92" becomes 0.92.
            If reader.Name = "Eta_g_d" Then Eta_g_d = Val(reader.ReadElementString("Eta_g_d"))
            If reader.Name = "Eta_g_s" Then Eta_g_s = Val(reader.ReadElementString("Eta_g_s"))
            If reader.Name = "Eta_g_gn" Then Eta_g_gn = Val(reader.ReadElementString("Eta_g_gn"))
            If reader.Name = "Eta_tot" Then Eta_tot = Val(reader.ReadElementString("Eta_tot"))
            If reader.Name = "Percentuale_SolareTermico" Then Percentuale_SolareTermico = Val(reader.ReadElementString("Percentuale_SolareTermico"))

            ' If present, this element is read and discarded so that the elements after it still
            ' line up. WriteXml never writes it.
            If reader.Name = "boolProduzioneSeparata_ACS_RISC" Then Call reader.ReadElementString("boolProduzioneSeparata_ACS_RISC")
            If reader.Name = "Qhw_Solare" Then Qhw_Solare = Val(reader.ReadElementString("Qhw_Solare"))

            If reader.Name = "Eta_g_W_nren" Then Eta_g_W_nren = Val(reader.ReadElementString("Eta_g_W_nren"))
            If reader.Name = "Eta_g_W_ren" Then Eta_g_W_ren = Val(reader.ReadElementString("Eta_g_W_ren"))
            If reader.Name = "Eta_g_C_nren" Then Eta_g_C_nren = Val(reader.ReadElementString("Eta_g_C_nren"))
            If reader.Name = "Eta_g_C_ren" Then Eta_g_C_ren = Val(reader.ReadElementString("Eta_g_C_ren"))
            If reader.Name = "CO2_Generatori" Then CO2_Generatori = Val(reader.ReadElementString("CO2_Generatori"))

            If reader.Name = "Qp_i_nren_GAS_NATURALE" Then Qp_i_nren_GAS_NATURALE = Val(reader.ReadElementString("Qp_i_nren_GAS_NATURALE"))
            If reader.Name = "Qp_i_ren_GAS_NATURALE" Then Qp_i_ren_GAS_NATURALE = Val(reader.ReadElementString("Qp_i_ren_GAS_NATURALE"))

            If reader.Name = "Qp_i_nren_GASOLIO" Then Qp_i_nren_GASOLIO = Val(reader.ReadElementString("Qp_i_nren_GASOLIO"))
            If reader.Name = "Qp_i_ren_GASOLIO" Then Qp_i_ren_GASOLIO = Val(reader.ReadElementString("Qp_i_ren_GASOLIO"))

            If reader.Name = "Qp_i_nren_GPL" Then Qp_i_nren_GPL = Val(reader.ReadElementString("Qp_i_nren_GPL"))
            If reader.Name = "Qp_i_ren_GPL" Then Qp_i_ren_GPL = Val(reader.ReadElementString("Qp_i_ren_GPL"))

            If reader.Name = "Qp_i_nren_OLIO_COMBUSTIBILE" Then Qp_i_nren_OLIO_COMBUSTIBILE = Val(reader.ReadElementString("Qp_i_nren_OLIO_COMBUSTIBILE"))
            If reader.Name = "Qp_i_ren_OLIO_COMBUSTIBILE" Then Qp_i_ren_OLIO_COMBUSTIBILE = Val(reader.ReadElementString("Qp_i_ren_OLIO_COMBUSTIBILE"))

            ' The biomass tags omit _SOLIDA and must stay identical to the names WriteXml uses.
            If reader.Name = "Qp_i_nren_BIOMASSA" Then Qp_i_nren_BIOMASSA_SOLIDA = Val(reader.ReadElementString("Qp_i_nren_BIOMASSA"))
            If reader.Name = "Qp_i_ren_BIOMASSA" Then Qp_i_ren_BIOMASSA_SOLIDA = Val(reader.ReadElementString("Qp_i_ren_BIOMASSA"))

            If reader.Name = "Qp_i_nren_TELERISCALDAMENTO" Then Qp_i_nren_TELERISCALDAMENTO = Val(reader.ReadElementString("Qp_i_nren_TELERISCALDAMENTO"))
            If reader.Name = "Qp_i_ren_TELERISCALDAMENTO" Then Qp_i_ren_TELERISCALDAMENTO = Val(reader.ReadElementString("Qp_i_ren_TELERISCALDAMENTO"))

            If reader.Name = "Qp_i_nren_TELERAFFRESCAMENTO" Then Qp_i_nren_TELERAFFRESCAMENTO = Val(reader.ReadElementString("Qp_i_nren_TELERAFFRESCAMENTO"))
            If reader.Name = "Qp_i_ren_TELERAFFRESCAMENTO" Then Qp_i_ren_TELERAFFRESCAMENTO = Val(reader.ReadElementString("Qp_i_ren_TELERAFFRESCAMENTO"))

            If reader.Name = "Qp_i_nren_CARBONE" Then Qp_i_nren_CARBONE = Val(reader.ReadElementString("Qp_i_nren_CARBONE"))
            If reader.Name = "Qp_i_ren_CARBONE" Then Qp_i_ren_CARBONE = Val(reader.ReadElementString("Qp_i_ren_CARBONE"))

            If reader.Name = "Qp_i_nren_RIFIUTI_SOLIDI_URBANI" Then Qp_i_nren_RIFIUTI_SOLIDI_URBANI = Val(reader.ReadElementString("Qp_i_nren_RIFIUTI_SOLIDI_URBANI"))
            If reader.Name = "Qp_i_ren_RIFIUTI_SOLIDI_URBANI" Then Qp_i_ren_RIFIUTI_SOLIDI_URBANI = Val(reader.ReadElementString("Qp_i_ren_RIFIUTI_SOLIDI_URBANI"))

            If reader.Name = "Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA" Then Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA = Val(reader.ReadElementString("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA"))
            If reader.Name = "Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA" Then Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA = Val(reader.ReadElementString("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA"))

            ' Elements are grouped by month: every array's value for month 0, then for month 1,
            ' and so on, matching WriteXml's loop. For example, the tag Qdel_i_GPL3 sets
            ' Qdel_i_GPL(3). Names are compared whole, so Qel1 never matches Qel11. A month value
            ' with no element keeps its previous value.
            For i = 0 To 11
                ' ReadElementString(reader.Name) runs only after the name check, so it reads
                ' exactly the element that just matched.
                If reader.Name = "Qdel_i_GAS_NATURALE" & i Then Qdel_i_GAS_NATURALE(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_GASOLIO" & i Then Qdel_i_GASOLIO(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_GPL" & i Then Qdel_i_GPL(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_OLIO_COMBUSTIBILE" & i Then Qdel_i_OLIO_COMBUSTIBILE(i) = Val(reader.ReadElementString(reader.Name))
                ' The tag Qdel_i_BIOMASSA maps to the Qdel_i_BIOMASSA_SOLIDA array.
                If reader.Name = "Qdel_i_BIOMASSA" & i Then Qdel_i_BIOMASSA_SOLIDA(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_TELERISCALDAMENTO" & i Then Qdel_i_TELERISCALDAMENTO(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_CARBONE" & i Then Qdel_i_CARBONE(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_RIFIUTI_SOLIDI_URBANI" & i Then Qdel_i_RIFIUTI_SOLIDI_URBANI(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_BIOMASSA_LIQUIDA_GASSOSA" & i Then Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qdel_i_TELERAFFRESCAMENTO" & i Then Qdel_i_TELERAFFRESCAMENTO(i) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qos_POMPE" & i Then Qos_POMPE(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qos_POMPE_Primario_nren" & i Then Qos_POMPE_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qos_POMPE_Primario_ren" & i Then Qos_POMPE_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Q_sol_out" & i Then Q_sol_out(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Q_sol_out_Primario_nren" & i Then Q_sol_out_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Q_sol_out_Primario_ren" & i Then Q_sol_out_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qel" & i Then Qel(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_Primario_nren" & i Then Qel_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_Primario_ren" & i Then Qel_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qel_CopertoDaPhv" & i Then Qel_CopertoDaPhv(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_CopertoDaPhv_OSEl_Primario_nren" & i Then Qel_CopertoDaPhv_OSEl_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_CopertoDaPhv_OSEl_Primario_ren" & i Then Qel_CopertoDaPhv_OSEl_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_CopertoDaPhv_OSSol_Primario_nren" & i Then Qel_CopertoDaPhv_OSSol_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_CopertoDaPhv_OSSol_Primario_ren" & i Then Qel_CopertoDaPhv_OSSol_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qel_EccedenzaDaPhv" & i Then Qel_EccedenzaDaPhv(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_EccedenzaDaPhv_Primario_nren" & i Then Qel_EccedenzaDaPhv_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_EccedenzaDaPhv_Primario_ren" & i Then Qel_EccedenzaDaPhv_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qel_CopertoDaCG_OSEl_Primario_nren" & i Then Qel_CopertoDaCG_OSEl_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_CopertoDaCG_OSEl_Primario_ren" & i Then Qel_CopertoDaCG_OSEl_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qp_nren" & i Then Qp_nren(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qp_ren" & i Then Qp_ren(i) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qel_CG_out" & i Then Qel_CG_out(i) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qel_CopertoDaCG" & i Then Qel_CopertoDaCG(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_CopertoDaCG_Primario_nren" & i Then Qel_CopertoDaCG_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_CopertoDaCG_Primario_ren" & i Then Qel_CopertoDaCG_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "Qel_EccedenzaDaCG" & i Then Qel_EccedenzaDaCG(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_EccedenzaDaCG_Primario_nren" & i Then Qel_EccedenzaDaCG_Primario_nren(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Qel_EccedenzaDaCG_Primario_ren" & i Then Qel_EccedenzaDaCG_Primario_ren(i) = Val(reader.ReadElementString(reader.Name))

                If reader.Name = "QHmens" & i Then QHmens(i) = Val(reader.ReadElementString(reader.Name))
                If reader.Name = "Jmens" & i Then Jmens(i) = Val(reader.ReadElementString(reader.Name))
            Next

            ' The collection is replaced even when no CentraliTermiche element follows, so any
            ' plants held before the load are dropped.
            CentraliTermiche = New cl_CollezioneCentraleTermica()
            If reader.Name = "CentraliTermiche" Then
                reader.ReadStartElement("CentraliTermiche")

                ' Each CT holds a GUID followed by three generator collections. Each collection
                ' consumes its own XML through its ReadXml, in the order WriteXml wrote them.
                Do While reader.Name = "CT"
                    reader.ReadStartElement("CT")

                    Dim _CT As New cl_CentraleTermica

                    If reader.Name = "GUID" Then _CT.GUID = reader.ReadElementString("GUID")

                    _CT.generatori_DB = New clCollezioneGeneratore_DB
                    _CT.generatori_DB.ReadXml(reader)

                    _CT.generatori_XML = New clCollezioneGeneratoreBase_XML
                    _CT.generatori_XML.ReadXml(reader)

                    _CT.generatori_CALCOLO = New clCollezioneGeneratoreCalcolo_2013
                    _CT.generatori_CALCOLO.ReadXml(reader)

                    ' Runs only after all three collections are loaded, and receives this plant's
                    ' GUID together with its XML and DB collections.
                    clCertificazione_OUTPUT.Carica_GeneratoriXML_DaFilesXML(_CT.GUID, _CT.generatori_XML, _CT.generatori_DB)

                    CentraliTermiche.Add(_CT)

                    ' Closes the CT element, so the loop test sees either the next CT or the end
                    ' of the block.
                    reader.ReadEndElement()
                Loop
                ' With no plants, WriteXml produces a self-closing CentraliTermiche element.
                ' ReadStartElement consumes that element whole and no end tag follows, so the end
                ' tag is read only when the reader is actually on it.
                If reader.Name = "CentraliTermiche" Then reader.ReadEndElement()
            End If

            ' Closes the root element and leaves the reader positioned after this object for the
            ' caller.
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Comparing a Double or Single with Nothing compares it with 0, so zero values are never
    ''' written. ReadXml then leaves those fields untouched, so a zero round-trips only into a fresh
    ''' or Azzero-reset instance. Str writes positive values with a leading space, for example "
    ''' 12.5", and negatives without it, for example "-3".
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' Errors are skipped statement by statement, so one failing element does not stop the rest
        ' of the output.
        On Error Resume Next

        writer.WriteStartElement("clUnitaDiCalcolo_OUTPUT_PerServizio_2013")

        If Not Eta_g_d = Nothing Then writer.WriteElementString("Eta_g_d", Str(Eta_g_d))
        If Not Eta_g_s = Nothing Then writer.WriteElementString("Eta_g_s", Str(Eta_g_s))
        If Not Eta_g_gn = Nothing Then writer.WriteElementString("Eta_g_gn", Str(Eta_g_gn))
        If Not Eta_tot = Nothing Then writer.WriteElementString("Eta_tot", Str(Eta_tot))
        If Not Percentuale_SolareTermico = Nothing Then writer.WriteElementString("Percentuale_SolareTermico", Str(Percentuale_SolareTermico))

        If Not Qhw_Solare = Nothing Then writer.WriteElementString("Qhw_Solare", Str(Qhw_Solare))

        If Not Eta_g_W_nren = Nothing Then writer.WriteElementString("Eta_g_W_nren", Str(Eta_g_W_nren))
        If Not Eta_g_W_ren = Nothing Then writer.WriteElementString("Eta_g_W_ren", Str(Eta_g_W_ren))
        If Not Eta_g_C_nren = Nothing Then writer.WriteElementString("Eta_g_C_nren", Str(Eta_g_C_nren))
        If Not Eta_g_C_ren = Nothing Then writer.WriteElementString("Eta_g_C_ren", Str(Eta_g_C_ren))
        If Not CO2_Generatori = Nothing Then writer.WriteElementString("CO2_Generatori", Str(CO2_Generatori))

        If Not Qp_i_nren_GAS_NATURALE = Nothing Then writer.WriteElementString("Qp_i_nren_GAS_NATURALE", Str(Qp_i_nren_GAS_NATURALE))
        If Not Qp_i_ren_GAS_NATURALE = Nothing Then writer.WriteElementString("Qp_i_ren_GAS_NATURALE", Str(Qp_i_ren_GAS_NATURALE))

        If Not Qp_i_nren_GASOLIO = Nothing Then writer.WriteElementString("Qp_i_nren_GASOLIO", Str(Qp_i_nren_GASOLIO))
        If Not Qp_i_ren_GASOLIO = Nothing Then writer.WriteElementString("Qp_i_ren_GASOLIO", Str(Qp_i_ren_GASOLIO))

        If Not Qp_i_nren_GPL = Nothing Then writer.WriteElementString("Qp_i_nren_GPL", Str(Qp_i_nren_GPL))
        If Not Qp_i_ren_GPL = Nothing Then writer.WriteElementString("Qp_i_ren_GPL", Str(Qp_i_ren_GPL))

        If Not Qp_i_nren_OLIO_COMBUSTIBILE = Nothing Then writer.WriteElementString("Qp_i_nren_OLIO_COMBUSTIBILE", Str(Qp_i_nren_OLIO_COMBUSTIBILE))
        If Not Qp_i_ren_OLIO_COMBUSTIBILE = Nothing Then writer.WriteElementString("Qp_i_ren_OLIO_COMBUSTIBILE", Str(Qp_i_ren_OLIO_COMBUSTIBILE))

        If Not Qp_i_nren_BIOMASSA_SOLIDA = Nothing Then writer.WriteElementString("Qp_i_nren_BIOMASSA", Str(Qp_i_nren_BIOMASSA_SOLIDA))
        If Not Qp_i_ren_BIOMASSA_SOLIDA = Nothing Then writer.WriteElementString("Qp_i_ren_BIOMASSA", Str(Qp_i_ren_BIOMASSA_SOLIDA))

        If Not Qp_i_nren_TELERISCALDAMENTO = Nothing Then writer.WriteElementString("Qp_i_nren_TELERISCALDAMENTO", Str(Qp_i_nren_TELERISCALDAMENTO))
        If Not Qp_i_ren_TELERISCALDAMENTO = Nothing Then writer.WriteElementString("Qp_i_ren_TELERISCALDAMENTO", Str(Qp_i_ren_TELERISCALDAMENTO))

        If Not Qp_i_nren_TELERAFFRESCAMENTO = Nothing Then writer.WriteElementString("Qp_i_nren_TELERAFFRESCAMENTO", Str(Qp_i_nren_TELERAFFRESCAMENTO))
        If Not Qp_i_ren_TELERAFFRESCAMENTO = Nothing Then writer.WriteElementString("Qp_i_ren_TELERAFFRESCAMENTO", Str(Qp_i_ren_TELERAFFRESCAMENTO))

        If Not Qp_i_nren_CARBONE = Nothing Then writer.WriteElementString("Qp_i_nren_CARBONE", Str(Qp_i_nren_CARBONE))
        If Not Qp_i_ren_CARBONE = Nothing Then writer.WriteElementString("Qp_i_ren_CARBONE", Str(Qp_i_ren_CARBONE))

        If Not Qp_i_nren_RIFIUTI_SOLIDI_URBANI = Nothing Then writer.WriteElementString("Qp_i_nren_RIFIUTI_SOLIDI_URBANI", Str(Qp_i_nren_RIFIUTI_SOLIDI_URBANI))
        If Not Qp_i_ren_RIFIUTI_SOLIDI_URBANI = Nothing Then writer.WriteElementString("Qp_i_ren_RIFIUTI_SOLIDI_URBANI", Str(Qp_i_ren_RIFIUTI_SOLIDI_URBANI))

        If Not Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA = Nothing Then writer.WriteElementString("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA", Str(Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA))
        If Not Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA = Nothing Then writer.WriteElementString("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA", Str(Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA))

        ' The order in this loop defines the order ReadXml expects. A new month array needs its
        ' element added at the same position in both loops.
        For i = 0 To 11
            If Not Qdel_i_GAS_NATURALE(i) = Nothing Then writer.WriteElementString("Qdel_i_GAS_NATURALE" & i.ToString, Str(Qdel_i_GAS_NATURALE(i)))
            If Not Qdel_i_GASOLIO(i) = Nothing Then writer.WriteElementString("Qdel_i_GASOLIO" & i.ToString, Str(Qdel_i_GASOLIO(i)))
            If Not Qdel_i_GPL(i) = Nothing Then writer.WriteElementString("Qdel_i_GPL" & i.ToString, Str(Qdel_i_GPL(i)))
            If Not Qdel_i_OLIO_COMBUSTIBILE(i) = Nothing Then writer.WriteElementString("Qdel_i_OLIO_COMBUSTIBILE" & i.ToString, Str(Qdel_i_OLIO_COMBUSTIBILE(i)))
            ' Written under the tag Qdel_i_BIOMASSA, the name ReadXml looks for.
            If Not Qdel_i_BIOMASSA_SOLIDA(i) = Nothing Then writer.WriteElementString("Qdel_i_BIOMASSA" & i.ToString, Str(Qdel_i_BIOMASSA_SOLIDA(i)))
            If Not Qdel_i_TELERISCALDAMENTO(i) = Nothing Then writer.WriteElementString("Qdel_i_TELERISCALDAMENTO" & i.ToString, Str(Qdel_i_TELERISCALDAMENTO(i)))
            If Not Qdel_i_CARBONE(i) = Nothing Then writer.WriteElementString("Qdel_i_CARBONE" & i.ToString, Str(Qdel_i_CARBONE(i)))
            If Not Qdel_i_RIFIUTI_SOLIDI_URBANI(i) = Nothing Then writer.WriteElementString("Qdel_i_RIFIUTI_SOLIDI_URBANI" & i.ToString, Str(Qdel_i_RIFIUTI_SOLIDI_URBANI(i)))
            If Not Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) = Nothing Then writer.WriteElementString("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA" & i.ToString, Str(Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)))
            If Not Qdel_i_TELERAFFRESCAMENTO(i) = Nothing Then writer.WriteElementString("Qdel_i_TELERAFFRESCAMENTO" & i.ToString, Str(Qdel_i_TELERAFFRESCAMENTO(i)))

            If Not Qos_POMPE(i) = Nothing Then writer.WriteElementString("Qos_POMPE" & i.ToString, Str(Qos_POMPE(i)))
            If Not Qos_POMPE_Primario_nren(i) = Nothing Then writer.WriteElementString("Qos_POMPE_Primario_nren" & i.ToString, Str(Qos_POMPE_Primario_nren(i)))
            If Not Qos_POMPE_Primario_ren(i) = Nothing Then writer.WriteElementString("Qos_POMPE_Primario_ren" & i.ToString, Str(Qos_POMPE_Primario_ren(i)))

            If Not Q_sol_out(i) = Nothing Then writer.WriteElementString("Q_sol_out" & i.ToString, Str(Q_sol_out(i)))
            If Not Q_sol_out_Primario_nren(i) = Nothing Then writer.WriteElementString("Q_sol_out_Primario_nren" & i.ToString, Str(Q_sol_out_Primario_nren(i)))
            If Not Q_sol_out_Primario_ren(i) = Nothing Then writer.WriteElementString("Q_sol_out_Primario_ren" & i.ToString, Str(Q_sol_out_Primario_ren(i)))

            If Not Qel(i) = Nothing Then writer.WriteElementString("Qel" & i.ToString, Str(Qel(i)))
            If Not Qel_Primario_nren(i) = Nothing Then writer.WriteElementString("Qel_Primario_nren" & i.ToString, Str(Qel_Primario_nren(i)))
            If Not Qel_Primario_ren(i) = Nothing Then writer.WriteElementString("Qel_Primario_ren" & i.ToString, Str(Qel_Primario_ren(i)))

            If Not Qel_CopertoDaPhv(i) = Nothing Then writer.WriteElementString("Qel_CopertoDaPhv" & i.ToString, Str(Qel_CopertoDaPhv(i)))
            If Not Qel_CopertoDaPhv_OSEl_Primario_nren(i) = Nothing Then writer.WriteElementString("Qel_CopertoDaPhv_OSEl_Primario_nren" & i.ToString, Str(Qel_CopertoDaPhv_OSEl_Primario_nren(i)))
            If Not Qel_CopertoDaPhv_OSEl_Primario_ren(i) = Nothing Then writer.WriteElementString("Qel_CopertoDaPhv_OSEl_Primario_ren" & i.ToString, Str(Qel_CopertoDaPhv_OSEl_Primario_ren(i)))
            If Not Qel_CopertoDaPhv_OSSol_Primario_nren(i) = Nothing Then writer.WriteElementString("Qel_CopertoDaPhv_OSSol_Primario_nren" & i.ToString, Str(Qel_CopertoDaPhv_OSSol_Primario_nren(i)))
            If Not Qel_CopertoDaPhv_OSSol_Primario_ren(i) = Nothing Then writer.WriteElementString("Qel_CopertoDaPhv_OSSol_Primario_ren" & i.ToString, Str(Qel_CopertoDaPhv_OSSol_Primario_ren(i)))

            If Not Qel_EccedenzaDaPhv(i) = Nothing Then writer.WriteElementString("Qel_EccedenzaDaPhv" & i.ToString, Str(Qel_EccedenzaDaPhv(i)))
            If Not Qel_EccedenzaDaPhv_Primario_nren(i) = Nothing Then writer.WriteElementString("Qel_EccedenzaDaPhv_Primario_nren" & i.ToString, Str(Qel_EccedenzaDaPhv_Primario_nren(i)))
            If Not Qel_EccedenzaDaPhv_Primario_ren(i) = Nothing Then writer.WriteElementString("Qel_EccedenzaDaPhv_Primario_ren" & i.ToString, Str(Qel_EccedenzaDaPhv_Primario_ren(i)))

            If Not Qel_CopertoDaCG_OSEl_Primario_nren(i) = Nothing Then writer.WriteElementString("Qel_CopertoDaCG_OSEl_Primario_nren" & i.ToString, Str(Qel_CopertoDaCG_OSEl_Primario_nren(i)))
            If Not Qel_CopertoDaCG_OSEl_Primario_ren(i) = Nothing Then writer.WriteElementString("Qel_CopertoDaCG_OSEl_Primario_ren" & i.ToString, Str(Qel_CopertoDaCG_OSEl_Primario_ren(i)))

            If Not Qp_nren(i) = Nothing Then writer.WriteElementString("Qp_nren" & i.ToString, Str(Qp_nren(i)))
            If Not Qp_ren(i) = Nothing Then writer.WriteElementString("Qp_ren" & i.ToString, Str(Qp_ren(i)))

            If Not Qel_CG_out(i) = Nothing Then writer.WriteElementString("Qel_CG_out" & i.ToString, Str(Qel_CG_out(i)))

            If Not Qel_CopertoDaCG(i) = Nothing Then writer.WriteElementString("Qel_CopertoDaCG" & i.ToString, Str(Qel_CopertoDaCG(i)))
            If Not Qel_CopertoDaCG_Primario_nren(i) = Nothing Then writer.WriteElementString("Qel_CopertoDaCG_Primario_nren" & i.ToString, Str(Qel_CopertoDaCG_Primario_nren(i)))
            If Not Qel_CopertoDaCG_Primario_ren(i) = Nothing Then writer.WriteElementString("Qel_CopertoDaCG_Primario_ren" & i.ToString, Str(Qel_CopertoDaCG_Primario_ren(i)))

            If Not Qel_EccedenzaDaCG(i) = Nothing Then writer.WriteElementString("Qel_EccedenzaDaCG" & i.ToString, Str(Qel_EccedenzaDaCG(i)))
            If Not Qel_EccedenzaDaCG_Primario_nren(i) = Nothing Then writer.WriteElementString("Qel_EccedenzaDaCG_Primario_nren" & i.ToString, Str(Qel_EccedenzaDaCG_Primario_nren(i)))
            If Not Qel_EccedenzaDaCG_Primario_ren(i) = Nothing Then writer.WriteElementString("Qel_EccedenzaDaCG_Primario_ren" & i.ToString, Str(Qel_EccedenzaDaCG_Primario_ren(i)))

            If Not QHmens(i) = Nothing Then writer.WriteElementString("QHmens" & i.ToString, Str(QHmens(i)))
            If Not Jmens(i) = Nothing Then writer.WriteElementString("Jmens" & i.ToString, Str(Jmens(i)))
        Next

        ' The block is written even when there are no plants. The resulting empty element is
        ' handled in ReadXml by its conditional end read.
        writer.WriteStartElement("CentraliTermiche")
        For Each CT As cl_CentraleTermica In CentraliTermiche
            writer.WriteStartElement("CT")
            ' The GUID comes first because ReadXml reads it before the generator collections and
            ' passes it on when loading the generators.
            writer.WriteElementString("GUID", CT.GUID)

            ' The order DB, XML, CALCOLO must match the order of the ReadXml calls for each plant.
            CT.generatori_DB.WriteXml(writer)
            CT.generatori_XML.WriteXml(writer)
            CT.generatori_CALCOLO.WriteXml(writer)

            writer.WriteEndElement()
        Next

        ' Closes CentraliTermiche; the next WriteEndElement closes the root.
        writer.WriteEndElement()

        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' No schema is supplied, so the XML layout is defined only by ReadXml and WriteXml.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
#End Region

End Class
