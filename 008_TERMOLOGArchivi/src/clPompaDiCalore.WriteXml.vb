' Writes a heat pump or refrigerating machine as one pdc XML element, reads such an element back
' from a file, and gives a readable label for the generator type. WriteXml lets the base class
' write its elements first inside pdc, then adds the heat-pump members. Zero numbers and False
' flags are mostly left out, so an absent element stands for zero or False. Before writing,
' WriteXml copies a few members onto others and sets categoria from TipoPompa, so saving changes
' the object. Both loaders open a reader with external resolution off, pass it to ReadXml and
' close the streams.
Imports TERMOLOG.Strumenti
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti.Utility
Imports TERMOLOG.Archivi.clGeneratoreBase_XML
Imports TERMOLOG.Archivi.cl_CentraleTermica

Partial Public Class clPompaDiCalore
    Inherits clGeneratoreBase_XML

    ''' <summary>
    ''' Numbers go through Str, which uses a period as decimal separator whatever the culture and
    ''' puts a leading space before non-negative values. Most calls add Trim to drop that space:
    ''' Str(2.5) gives " 2.5", written as "2.5".
    ''' </summary>
    Public Overloads Sub WriteXml(writer As System.Xml.XmlWriter)

        ' With On Error Resume Next, a statement that raises is skipped and writing goes on with
        ' the next one, so no exception reaches the caller and the output can lack elements.
        On Error Resume Next
        writer.WriteStartDocument()
        writer.WriteStartElement("pdc")
        ' The base class writes its elements here, inside pdc and before every heat-pump element.
        MyBase.WriteXml(writer)


        writer.WriteElementString("b5", Combustibile)

        ' Copying the H_C value over AusiliariElettrici_W means b6 and b7 always carry the same
        ' number, and both are left out when it is zero. Neither call trims, so the leading space
        ' from Str stays.
        AusiliariElettrici_W = AusiliariElettrici_H_C

        If AusiliariElettrici_W <> 0 Then writer.WriteElementString("b6", Str(AusiliariElettrici_W))
        If AusiliariElettrici_H_C <> 0 Then writer.WriteElementString("b7", Str(AusiliariElettrici_H_C))
        ' categoria is set again from TipoPompa on every save, so b9 matches the pump type. A
        ' TipoPompa outside these two cases leaves the stored categoria unchanged.
        Select Case TipoPompa
            Case clPompaDiCalore.E_TipoPompa.Assorbimento
                categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
            Case clPompaDiCalore.E_TipoPompa.Compressione
                categoria = E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
        End Select
        writer.WriteElementString("b9", categoria)
        ' Booleans are written only when True, through the implicit Boolean-to-String conversion,
        ' so the text is "True" and a missing b10 means False.
        If ValutazioneAutomaticaCc Then writer.WriteElementString("b10", ValutazioneAutomaticaCc)
        If Cc <> 0 Then writer.WriteElementString("b11", Str(Cc))
        If Cd <> 0 Then writer.WriteElementString("b12", Str(Cd))

        If AEF <> 0 Then writer.WriteElementString("b13", Str(AEF))
        ' b14 is written whatever its value, unlike the conditional elements around it.
        writer.WriteElementString("b14", CcDichiarato)


        ' Sparse matrix layout: r and c hold the upper bounds, not the sizes, and only nonzero
        ' cells become y children. For a 3 by 5 array with only CopGue(1,3)=2.5 the output is
        ' r="2" c="4" and one y with r="1-3" v="2.5". An array sized from r and c, with the
        ' missing cells at zero, gives the same values back.
        writer.WriteStartElement("cg")
        writer.WriteAttributeString("r", (CopGue.GetLength(0) - 1).ToString)
        writer.WriteAttributeString("c", (CopGue.GetLength(1) - 1).ToString)
        For AAAA = 0 To CopGue.GetLength(0) - 1
            For BBBB = 0 To CopGue.GetLength(1) - 1
                If CopGue(AAAA, BBBB) <> 0 Then
                    writer.WriteStartElement("y")
                    writer.WriteAttributeString("r", AAAA.ToString & "-" & BBBB.ToString)
                    writer.WriteAttributeString("v", Str(CopGue(AAAA, BBBB)).Trim)
                    writer.WriteEndElement()
                End If
            Next BBBB
        Next AAAA
        writer.WriteEndElement()

        ' Same sparse layout as cg, used for PUtile, PTU and PAux under pu, pu1 and pu2. Each
        ' array's own bounds are used, so the four may differ in size.
        writer.WriteStartElement("pu")
        writer.WriteAttributeString("r", (PUtile.GetLength(0) - 1).ToString)
        writer.WriteAttributeString("c", (PUtile.GetLength(1) - 1).ToString)
        For AAAA = 0 To PUtile.GetLength(0) - 1
            For BBBB = 0 To PUtile.GetLength(1) - 1
                If PUtile(AAAA, BBBB) <> 0 Then
                    writer.WriteStartElement("y")
                    writer.WriteAttributeString("r", AAAA.ToString & "-" & BBBB.ToString)
                    writer.WriteAttributeString("v", Str(PUtile(AAAA, BBBB)).Trim)
                    writer.WriteEndElement()
                End If
            Next BBBB
        Next AAAA
        writer.WriteEndElement()

        writer.WriteStartElement("pu1")
        writer.WriteAttributeString("r", (PTU.GetLength(0) - 1).ToString)
        writer.WriteAttributeString("c", (PTU.GetLength(1) - 1).ToString)
        For AAAA = 0 To PTU.GetLength(0) - 1
            For BBBB = 0 To PTU.GetLength(1) - 1
                If PTU(AAAA, BBBB) <> 0 Then
                    writer.WriteStartElement("y")
                    writer.WriteAttributeString("r", AAAA.ToString & "-" & BBBB.ToString)
                    writer.WriteAttributeString("v", Str(PTU(AAAA, BBBB)).Trim)
                    writer.WriteEndElement()
                End If
            Next BBBB
        Next AAAA
        writer.WriteEndElement()

        writer.WriteStartElement("pu2")
        writer.WriteAttributeString("r", (PAux.GetLength(0) - 1).ToString)
        writer.WriteAttributeString("c", (PAux.GetLength(1) - 1).ToString)
        For AAAA = 0 To PAux.GetLength(0) - 1
            For BBBB = 0 To PAux.GetLength(1) - 1
                If PAux(AAAA, BBBB) <> 0 Then
                    writer.WriteStartElement("y")
                    writer.WriteAttributeString("r", AAAA.ToString & "-" & BBBB.ToString)
                    writer.WriteAttributeString("v", Str(PAux(AAAA, BBBB)).Trim)
                    writer.WriteEndElement()
                End If
            Next BBBB
        Next AAAA
        writer.WriteEndElement()

        ' fp1, fp2, fp4, fp5 and fp8 are always written. fp3, fp6 and fp7 follow the usual rule of
        ' skipping False and zero.
        writer.WriteElementString("fp1", Str(FluidoPompa).Trim)
        writer.WriteElementString("fp2", Str(FonteEnergia).Trim)
        If FunzionamentoAlternato Then writer.WriteElementString("fp3", FunzionamentoAlternato)
        writer.WriteElementString("fp4", Str(TipoPozzoCaldo_RISC).Trim)
        writer.WriteElementString("fp5", NomeGeneratore)
        If Pbollaria <> 0 Then writer.WriteElementString("fp6", Str(Pbollaria).Trim)
        If ResElrapida Then writer.WriteElementString("fp7", ResElrapida)
        writer.WriteElementString("fp8", ScopoPompa)

        ' Lists store their count in r and then every value as a v element in order, zeros
        ' included. A TFredda of 7, 0 and -2 gives r 3 and v elements 7, 0 and -2.
        writer.WriteStartElement("TFredda")
        writer.WriteElementString("r", TFredda.Count.ToString)
        For AAAA = 0 To TFredda.Count - 1
            writer.WriteElementString("v", Str(TFredda(AAAA)).Trim)
        Next AAAA
        writer.WriteEndElement()

        writer.WriteStartElement("TCalda")
        writer.WriteElementString("r", TCalda.Count.ToString)
        For AAAA = 0 To TCalda.Count - 1
            writer.WriteElementString("v", Str(TCalda(AAAA)).Trim)
        Next AAAA
        writer.WriteEndElement()

        If TPozzoCaldo_RISC <> 0 Then writer.WriteElementString("fp9", Str(TPozzoCaldo_RISC).Trim)
        If ThetaHCutOffMin <> 0 Then writer.WriteElementString("fp10", Str(ThetaHCutOffMin).Trim)
        If ThetaHCutOffMax <> 0 Then writer.WriteElementString("fp11", Str(ThetaHCutOffMax).Trim)
        If ThetaHOff <> 0 Then writer.WriteElementString("fp12", Str(ThetaHOff).Trim)
        If ThetaPozzoCaldo <> 0 Then writer.WriteElementString("fp13", Str(ThetaPozzoCaldo).Trim)
        If ThetaProgetto <> 0 Then writer.WriteElementString("fp14", Str(ThetaProgetto).Trim)
        If CaricoMinimoModulazione <> 0 Then writer.WriteElementString("fp15", Str(CaricoMinimoModulazione).Trim)
        ' This element is skipped when the value is -15 instead of zero, so a zero is written and
        ' a missing fp16 stands for -15.
        If ThetaCutOff <> -15 Then writer.WriteElementString("fp16", Str(ThetaCutOff).Trim)

        ' Both ThetaW bounds are overwritten with the ThetaH bounds before writing, so fp17 always
        ' repeats fp11 and fp18 repeats fp10.
        ThetaWCutOffMax = ThetaHCutOffMax
        If ThetaWCutOffMax <> 0 Then writer.WriteElementString("fp17", Str(ThetaWCutOffMax).Trim)
        ThetaWCutOffMin = ThetaHCutOffMin
        If ThetaWCutOffMin <> 0 Then writer.WriteElementString("fp18", Str(ThetaWCutOffMin).Trim)

        writer.WriteElementString("fp19", TipoFunzionamento)
        writer.WriteElementString("fp20", TipoPompa)
        If Wbollaux <> 0 Then writer.WriteElementString("fp21", Str(Wbollaux).Trim)
        writer.WriteElementString("fp22", ZonaClimatica)
        writer.WriteElementString("fp23", TipoMacchina)

        ' TGen is written only for the Utente machine type. For any other type the element is
        ' absent.
        If TipoMacchina = E_TipoMacchinaAssorbimento.Utente Then
            writer.WriteElementString("TGen", Str(TGen).Trim)
        End If

        writer.WriteElementString("fp24", TipoTerreno)
        writer.WriteElementString("fp25", Str(QuotaInterramento).Trim)
        writer.WriteElementString("fp26", ConoscoTemperaturaTerreno)


        ' Fixed indices 0 to 9, and only values above zero are written, so zero and negative
        ' entries are both absent. The index goes in attribute i and no array size is stored.
        writer.WriteStartElement("a_cc")
        For I = 0 To 9
            If aCc(I) > 0 Then
                writer.WriteStartElement("y")
                writer.WriteAttributeString("i", I.ToString)
                writer.WriteAttributeString("v", Str(aCc(I)).Trim)
                writer.WriteEndElement()
            End If
        Next
        writer.WriteEndElement()

        writer.WriteStartElement("a_d")
        For I = 0 To 9
            If aCd(I) > 0 Then
                writer.WriteStartElement("y")
                writer.WriteAttributeString("i", I.ToString)
                writer.WriteAttributeString("v", Str(aCd(I)).Trim)
                writer.WriteEndElement()
            End If
        Next
        writer.WriteEndElement()

        ' The 4 by 5 table keeps every nonzero cell, negatives included. Row and column go in
        ' separate i and j attributes, not the r="i-j" form used by the matrices above.
        writer.WriteStartElement("a_c")
        For I = 0 To 3
            For j = 0 To 4
                If aCcEndo(I, j) <> 0 Then
                    writer.WriteStartElement("y")
                    writer.WriteAttributeString("i", I.ToString)
                    writer.WriteAttributeString("j", j.ToString)
                    writer.WriteAttributeString("v", Str(aCcEndo(I, j)).Trim)
                    writer.WriteEndElement()
                End If
            Next
        Next
        writer.WriteEndElement()

        ' ft1 to ft4 follow the skip rule. ft2 is not used in this method.
        If tBivalente <> 0 Then writer.WriteElementString("ft1", Str(tBivalente).Trim)
        If boolEndotermico Then writer.WriteElementString("ft3", boolEndotermico)
        If PercentualeRecuperabile <> 0 Then writer.WriteElementString("ft4", Str(PercentualeRecuperabile))

        ' ft5 always carries GUID_XML, the same identifier CaricaDaXML uses to build the file
        ' name.
        writer.WriteElementString("ft5", GUID_XML)


        If TemperaturaMandataProgetto <> 0 Then writer.WriteElementString("ft10", Str(TemperaturaMandataProgetto).Trim)
        If TemperaturaRitornoProgetto <> 0 Then writer.WriteElementString("ft11", Str(TemperaturaRitornoProgetto).Trim)
        If TemperaturaMediaProva <> 0 Then writer.WriteElementString("ft12", Str(TemperaturaMediaProva).Trim)

        ' Twelve fixed slots, written only for values above zero, in the same i and v form as
        ' a_cc.
        writer.WriteStartElement("tss")
        For I = 0 To 11
            If TemperaturaProgettoSorgenteFredda(I) > 0 Then
                writer.WriteStartElement("y")
                writer.WriteAttributeString("i", I.ToString)
                writer.WriteAttributeString("v", Str(TemperaturaProgettoSorgenteFredda(I)).Trim)
                writer.WriteEndElement()
            End If
        Next

        writer.WriteEndElement()
        If TPozzoCaldo_ACS <> 0 Then writer.WriteElementString("ft13", Str(TPozzoCaldo_ACS).Trim)

        If LOMBARDIA_boolPompaSemplificata Then
            writer.WriteElementString("ft14", LOMBARDIA_boolPompaSemplificata)
        End If

        If LOMBARDIA_cmbTipoScambio <> 0 Then writer.WriteElementString("ft15", Str(LOMBARDIA_cmbTipoScambio))
        If LOMBARDIA_TSorgenteFredda <> 0 Then writer.WriteElementString("ft16", Str(LOMBARDIA_TSorgenteFredda))
        If LOMBARDIA_Pn <> 0 Then writer.WriteElementString("ft17", Str(LOMBARDIA_Pn))

        ' Same twelve-slot form as tss, but the values are not trimmed, so each v keeps the
        ' leading space Str adds.
        writer.WriteStartElement("LC")
        For I = 0 To 11
            If LOMBARDIA_COP(I) > 0 Then
                writer.WriteStartElement("y")
                writer.WriteAttributeString("i", I.ToString)
                writer.WriteAttributeString("v", Str(LOMBARDIA_COP(I)))
                writer.WriteEndElement()
            End If
        Next

        writer.WriteEndElement()

        If LOMBARDIA_PotenzaElettrica <> 0 Then writer.WriteElementString("LOMBARDIA_PotenzaElettrica", Str(LOMBARDIA_PotenzaElettrica))

        ' RF1 is always written. In the cooling group that follows, each flag is written only when
        ' True and each value beside it only when nonzero, and the two checks are independent, so
        ' a value can be saved with its flag off.
        writer.WriteElementString("RF1", RAFF_D_1_1)
        If RAFF_D_1_2 Then writer.WriteElementString("r2", RAFF_D_1_2)
        If RAFF_D_1_2_L <> 0 Then writer.WriteElementString("r3", Str(RAFF_D_1_2_L).Trim)

        If RAFF_D_1_3 Then writer.WriteElementString("r4", RAFF_D_1_3)
        If RAFF_D_1_3_Perc <> 0 Then writer.WriteElementString("r5", Str(RAFF_D_1_3_Perc).Trim)

        If RAFF_D_1_4 Then writer.WriteElementString("r6", RAFF_D_1_4)
        If RAFF_D_1_4_Perc <> 0 Then writer.WriteElementString("r7", Str(RAFF_D_1_4_Perc).Trim)

        If RAFF_D_2_1 Then writer.WriteElementString("r8", RAFF_D_2_1)

        If RAFF_D_2_2 Then writer.WriteElementString("r9", RAFF_D_2_2)
        If RAFF_D_2_2_L <> 0 Then writer.WriteElementString("s1", Str(RAFF_D_2_2_L).Trim)

        If RAFF_D_2_3 Then writer.WriteElementString("s2", RAFF_D_2_3)
        If RAFF_D_2_3_Perc <> 0 Then writer.WriteElementString("s3", Str(RAFF_D_2_3_Perc).Trim)

        If RAFF_D_2_4 Then writer.WriteElementString("s4", RAFF_D_2_4)
        If RAFF_D_2_4_Perc <> 0 Then writer.WriteElementString("s5", Str(RAFF_D_2_4_Perc).Trim)
        If RAFF_D_2_4_Fatt <> 0 Then writer.WriteElementString("s6", Str(RAFF_D_2_4_Fatt).Trim)

        If RAFF_D_2_5 Then writer.WriteElementString("s7", RAFF_D_2_5)
        If RAFF_D_2_5_Perc <> 0 Then writer.WriteElementString("s8", Str(RAFF_D_2_5_Perc).Trim)
        If RAFF_D_2_6 Then writer.WriteElementString("s9", RAFF_D_2_6)

        If RAFF_D_3_1 Then writer.WriteElementString("t1", RAFF_D_3_1)
        If RAFF_D_3_1_Fatt <> 0 Then writer.WriteElementString("t2", Str(RAFF_D_3_1_Fatt).Trim)
        If RAFF_D_3_1_Teta <> 0 Then writer.WriteElementString("t3", Str(RAFF_D_3_1_Teta).Trim)

        If RAFF_D_3_2 Then writer.WriteElementString("t4", RAFF_D_3_2)
        If RAFF_D_3_2_Perc <> 0 Then writer.WriteElementString("t5", Str(RAFF_D_3_2_Perc).Trim)

        If RAFF_D_3_3 Then writer.WriteElementString("t6", RAFF_D_3_3)
        If RAFF_D_3_3_Perc <> 0 Then writer.WriteElementString("t7", Str(RAFF_D_3_3_Perc).Trim)

        If RAFF_D_3_4 Then writer.WriteElementString("t8", RAFF_D_3_4)
        If RAFF_D_3_4_L <> 0 Then writer.WriteElementString("t9", Str(RAFF_D_3_4_L).Trim)

        If RAFF_D_4_1 Then writer.WriteElementString("l1", RAFF_D_4_1)

        If RAFF_D_4_1_Fatt <> 0 Then writer.WriteElementString("l2", Str(RAFF_D_4_1_Fatt).Trim)
        If RAFF_D_4_1_Teta <> 0 Then writer.WriteElementString("l3", Str(RAFF_D_4_1_Teta).Trim)

        If RAFF_D_4_2 Then writer.WriteElementString("l4", RAFF_D_4_2)
        If RAFF_D_4_2_Perc <> 0 Then writer.WriteElementString("l5", Str(RAFF_D_4_2_Perc).Trim)

        If RAFF_D_4_3 Then writer.WriteElementString("l6", RAFF_D_4_3)
        If RAFF_D_4_3_Teta <> 0 Then writer.WriteElementString("l7", Str(RAFF_D_4_3_Teta).Trim)
        If RAFF_D_4_3_Fatt <> 0 Then writer.WriteElementString("l8", Str(RAFF_D_4_3_Fatt).Trim)

        If RAFF_D_4_4 Then writer.WriteElementString("l9", RAFF_D_4_4)
        If RAFF_D_4_4_Perc <> 0 Then writer.WriteElementString("l10", Str(RAFF_D_4_4_Perc).Trim)

        If RAFF_D_4_5 Then writer.WriteElementString("l11", RAFF_D_4_5)

        ' n holds the length of RAFF_EER, and one EER element is written per index even when all
        ' four children are skipped. Children are numbered from 1: with length 2, the second EER
        ' can hold a2, b2, c2 and d2. RAFF_FCEER, RAFF_T1EER and RAFF_T2EER are read with the same
        ' bound, so they need at least as many entries as RAFF_EER.
        writer.WriteElementString("n", Str(RAFF_EER.Length).Trim)
        For I = 1 To RAFF_EER.Length
            writer.WriteStartElement("EER")
            If RAFF_EER(I - 1) <> 0 Then
                writer.WriteElementString("a" & I.ToString, Str(RAFF_EER(I - 1)).Trim)
            End If
            If RAFF_FCEER(I - 1) <> 0 Then
                writer.WriteElementString("b" & I.ToString, Str(RAFF_FCEER(I - 1)).Trim)
            End If
            If RAFF_T1EER(I - 1) <> 0 Then
                writer.WriteElementString("c" & I.ToString, Str(RAFF_T1EER(I - 1)).Trim)
            End If
            If RAFF_T2EER(I - 1) <> 0 Then
                writer.WriteElementString("d" & I.ToString, Str(RAFF_T2EER(I - 1)).Trim)
            End If
            writer.WriteEndElement()
        Next

        If RAFF_GUE <> 0 Then writer.WriteElementString("u1", Str(RAFF_GUE).Trim)
        If RAFF_PotNom <> 0 Then writer.WriteElementString("u2", Str(RAFF_PotNom).Trim)
        If RAFF_Test <> 0 Then writer.WriteElementString("u3", Str(RAFF_Test).Trim)
        If RAFF_Tint <> 0 Then writer.WriteElementString("u4", Str(RAFF_Tint).Trim)
        ' u5 and u8 mark their flags with "1", not the "True" text the other flags use.
        If RAFF_bool_Test_Fissa Then
            writer.WriteElementString("u5", "1")
        End If
        writer.WriteElementString("u6", Str(RAFF_Funzionamento).Trim)
        If RAFF_Cd <> 0 Then writer.WriteElementString("u7", Str(RAFF_Cd).Trim)
        If RAFF_Imponi_Cd Then
            writer.WriteElementString("u8", "1")
        End If
        ' The nominal values are always written, untrimmed, and act as the reference for s2 and s3
        ' below.
        writer.WriteElementString("CopGueN", Str(CopGueNominale))
        writer.WriteElementString("PUtileN", Str(PUtileNominale))
        ' This block uses the names s1 to s4 again, already written above with other meanings in
        ' the cooling group, so the two sets differ only by their position inside pdc. s2 and s3
        ' are written only in manual mode and only when they differ from the nominal values, so
        ' their absence means they equal CopGueN and PUtileN.
        If CalcoloSemplificatoCopGue Then
            writer.WriteElementString("s1", "1")
            writer.WriteElementString("s4", ValutazioneAutomaticaSemplificato)
            If Not ValutazioneAutomaticaSemplificato Then
                If CopGueSemplificato <> CopGueNominale Then writer.WriteElementString("s2", Str(CopGueSemplificato).Trim)

                If PUtileSemplificato <> PUtileNominale Then writer.WriteElementString("s3", Str(PUtileSemplificato).Trim)
            End If
        End If

        ' The UNI14825 data writes its own contents inside this wrapper, and only when that
        ' calculation mode is on.
        If CalcoloClimaUNI14825 Then
            writer.WriteStartElement("UNI14825")
            DatiCalcoloUNI14825.WriteXml(writer)
            writer.WriteEndElement()
        End If

        ' Closes pdc, which wraps the base elements and everything written above.
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Finds the temporary file for GUID_XML, loads it through ReadXml, then records both
    ''' identifiers on the object.
    ''' </summary>
    Public Overrides Sub CaricaDaXML(ByVal GUID_XML As String, ByVal GUID_Appartenenza As String)

        ' The shared helper builds the path from folderTemp and the GUID, the same GUID that
        ' WriteXml stores in ft5.
        Dim NomeFileXMLGeneratore As String = clGeneratoreBase_XML.NomeFileXMLGeneratore(folderTemp, GUID_XML)

        Dim fXmlPDC As New System.IO.FileInfo(NomeFileXMLGeneratore)

        ' A missing file ends the load silently and leaves the object and its identifiers as they
        ' were.
        If fXmlPDC.Exists = False Then Exit Sub 'verificare se esiste il file PDC temporaneo prima di caricarlo

        Dim oRead As New System.IO.StreamReader(NomeFileXMLGeneratore)
        Dim oReadXml As New System.Xml.XmlTextReader(oRead)
        ' With XmlResolver set to Nothing, the reader does not fetch external resources such as
        ' DTDs referenced by the file.
        oReadXml.XmlResolver = Nothing

        ' These Close calls still run when ReadXml throws partway. The error then reaches the
        ' caller and the identifiers are not set.
        Try
            ReadXml(oReadXml)
        Finally
            oReadXml.Close()
            oRead.Close()
        End Try
        ' These are set after ReadXml, so the passed values replace anything ReadXml put in these
        ' members.
        Me.GUID_XML = GUID_XML
        Me.GUID_appartenenza = GUID_Appartenenza

    End Sub

    ''' <summary>
    ''' Loads from an explicit path and does not set GUID_XML or GUID_appartenenza. Under On Error
    ''' Resume Next a missing or unreadable file raises nothing; each failing statement is skipped
    ''' and the object keeps whatever ReadXml managed to set.
    ''' </summary>
    Public Sub CaricaDaXMLNew(ByVal nomeFile As String)

        On Error Resume Next
        Dim oRead As New System.IO.StreamReader(nomeFile)
        Dim oReadXml As New System.Xml.XmlTextReader(oRead)
        oReadXml.XmlResolver = Nothing

        ReadXml(oReadXml)

        oReadXml.Close()
        oRead.Close()

    End Sub


    ''' <summary>
    ''' Servizio C selects the refrigerating-machine labels, any other service the heat-pump labels.
    ''' Any TipoPompa other than Assorbimento counts as compression. boolEndotermico matters only
    ''' for a compression heat pump outside service C.
    ''' </summary>
    Public Overrides Function stringaTipoGeneratore() As String

        On Error Resume Next
        If Me.Servizio = E_SERVIZIO_Centrale_Termica.C Then
            If TipoPompa = E_TipoPompa.Assorbimento Then
                Return "Macchina frigorifera ad assorbimento"
            Else
                Return "Macchina frigorifera a compressione di vapore"
            End If
        Else
            If TipoPompa = E_TipoPompa.Assorbimento Then
                Return "Pompa di calore ad assorbimento a fuoco diretto"
            Else
                If boolEndotermico Then
                    Return "Pompa di calore a compressione di vapore endotermica"
                Else
                    Return "Pompa di calore a compressione di vapore"
                End If
            End If
        End If
    End Function

End Class
