' Rebuilds this object's result collections from an XML fragment rooted at Risultati, in one
' forward pass over a single XmlReader. ReadXml gives each collection a new, empty instance and
' then fills it from the matching section, but only when the reader is sitting on that section's
' name. Scalar values are matched by element name in a fixed order, and nested result objects are
' filled by passing the same reader to their own ReadXml, so the element order in the XML must
' match the order of the calls here. Errors are never raised to the caller: under On Error Resume
' Next a failing statement is skipped and reading continues from wherever the reader stopped.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports System.Xml
Partial Public Class clSalvataggio_DettagliImpianto_2013


    ''' <summary>
    ''' The reader must be on the Risultati start tag, or only whitespace, comments or processing
    ''' instructions may come before it. When the XML is complete, the reader ends past the matching
    ''' end tag. The fields progettoCorrente and FolderTemp are only read here: they are passed to
    ''' the zone, zone-collection, room-collection and room constructors, so the caller must set
    ''' them first.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader)
        ' Any statement that throws is skipped and the next one runs. This covers a wrong tag, a
        ' failed ReadEndElement and a failed implicit conversion. A half-filled object can
        ' therefore still reach its collection, and the reader keeps whatever position the failing
        ' call reached. Code added to this method gets no exception to handle.
        On Error Resume Next

        ' ReadStartElement moves to content, checks the name and steps onto the first child. If
        ' the root is not Risultati, the exception is swallowed and the section checks below test
        ' whatever node the reader is on.
        reader.ReadStartElement("Risultati")

        ' Each top-level section gets a new, empty collection before its name check. A section
        ' that is missing from the XML therefore leaves an empty collection rather than the data
        ' from an earlier load.
        Me.SistemiImpiantistici_H = New cl_Collezione_SistemaImpiantistico_H
        ' A reader.Name check looks only at the current node and does not skip anything. The
        ' sequence works when the reader does not report whitespace nodes, because such a node has
        ' an empty Name and would make every following check false.
        If reader.Name = "SistemiImpiantistici_H" Then
            reader.ReadStartElement("SistemiImpiantistici_H")
            ' The loop runs once for each consecutive SI_H sibling and stops at the first node
            ' with any other name, normally the SistemiImpiantistici_H end tag. With no SI_H
            ' children, the collection stays empty.
            Do While reader.Name = "SI_H"
                reader.ReadStartElement("SI_H")
                Dim SI As New cl_SistemaImpiantistico_H
                ' Optional children are matched in exactly this order. A present element that
                ' comes out of sequence fails its check, stays unread, and then blocks the checks
                ' after it as well. Val reads leading numeric text with a period as the decimal
                ' separator in any culture: "2" gives 2, "1.5" gives 1.5, "1,5" gives 1, and "" or
                ' "abc" gives 0.
                If reader.Name = "Tipologia" Then
                    SI.Tipologia = Val(reader.ReadElementString("Tipologia"))
                End If
                If reader.Name = "GUID" Then SI.GUID = reader.ReadElementString("GUID")
                If reader.Name = "Nome" Then SI.Nome = reader.ReadElementString("Nome")
                If reader.Name = "Codice" Then SI.Codice = reader.ReadElementString("Codice")
                ' The single-line If owns the Else, so a missing Poli element sets Polivalente to
                ' False instead of keeping the constructor's value. The element text is converted
                ' implicitly to the property's type. If that conversion throws, the element has
                ' already been consumed, so the reader stays in step.
                If reader.Name = "Poli" Then SI.Polivalente = reader.ReadElementString("Poli") Else SI.Polivalente = False
                If reader.Name = "TipoPoli" Then SI.TipoPolivalente = reader.ReadElementString("TipoPoli")
                ' Each out object reads its own fragment from the current position with the shared
                ' reader. These nine calls must follow the element order in the XML (ETA, FI,
                ' FABB, DISIdro, DISAria, DISDir, ACC, DURATA, SOL). Swapping two of them makes
                ' each one meet the other's element.
                SI.outETA.ReadXml(reader)
                SI.outFI.ReadXml(reader)
                SI.outFABB.ReadXml(reader)
                SI.outDISIdro.ReadXml(reader)
                SI.outDISAria.ReadXml(reader)
                SI.outDISDir.ReadXml(reader)
                SI.outACC.ReadXml(reader)

                SI.outDURATA.ReadXml(reader)
                SI.outSOL.ReadXml(reader)

                ' The pipe list is replaced before the optional Tubazioni_ACQUA check, so an SI_H
                ' without that element ends with an empty DistribuzioneIdronica.Tubazioni.
                SI.DistribuzioneIdronica.Tubazioni = New clCollezioneTubazioni
                If reader.Name = "Tubazioni_ACQUA" Then
                    reader.ReadStartElement("Tubazioni_ACQUA")
                    ' Each pass opens one TuboACQUA, reads its optional fields and OUT block, adds
                    ' the pipe, and then closes the element. ReadEndElement needs an end tag once
                    ' whitespace is skipped, so every child of TuboACQUA must have been consumed
                    ' by the reads above.
                    Do While reader.Name = "TuboACQUA"
                        reader.ReadStartElement("TuboACQUA")
                        Dim tubo As New clTubazione
                        If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")
                        If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")
                        If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")
                        ' GUID_appartenenza and GUID_Ramificazione_2013 are stored as plain text.
                        ' This method does not look up or check the objects they name.
                        If reader.Name = "GUID_Ramificazione_2013" Then tubo.GUID_Ramificazione_2013 = reader.ReadElementString("GUID_Ramificazione_2013")
                        If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))
                        If reader.Name = "Diametro_est" Then tubo.Diametro_est = Val(reader.ReadElementString("Diametro_est"))
                        If reader.Name = "Disposizione_2013" Then tubo.Disposizione_2013 = Val(reader.ReadElementString("Disposizione_2013"))
                        If reader.Name = "Tipo" Then tubo.Tipo = Val(reader.ReadElementString("Tipo"))

                        ' tubo.OUT.ReadXml runs after all the scalar fields, so its element must
                        ' come last inside TuboACQUA.
                        tubo.OUT.ReadXml(reader)
                        SI.DistribuzioneIdronica.Tubazioni.Add(tubo)

                        reader.ReadEndElement()
                    Loop
                    ' The list's end tag is consumed only when the reader is actually on a node
                    ' named Tubazioni_ACQUA.
                    If reader.Name = "Tubazioni_ACQUA" Then reader.ReadEndElement()
                End If

                ' The DistribuzioneAeraulica pipe list is also replaced first, so it is empty when
                ' Tubazioni_ARIA is absent.
                SI.DistribuzioneAeraulica.Tubazioni = New clCollezioneTubazioni_Aria
                If reader.Name = "Tubazioni_ARIA" Then
                    reader.ReadStartElement("Tubazioni_ARIA")
                    ' A TuboARIA has its own field set, and the XML order matters: GUID,
                    ' Descrizione, GUID_appartenenza, GUID_Ramificazione, Tipologia, U,
                    ' Appartenenza, Lunghezza, Spessore, LambdaD, then OUT.
                    Do While reader.Name = "TuboARIA"
                        reader.ReadStartElement("TuboARIA")
                        Dim tubo As New clTubazione_Aria
                        If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")
                        If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")
                        If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")
                        If reader.Name = "GUID_Ramificazione" Then tubo.GUID_Ramificazione = reader.ReadElementString("GUID_Ramificazione")
                        ' Tipologia and Appartenenza go through Val like the measurements below. A
                        ' non-numeric value therefore becomes 0 instead of raising an error, and a
                        ' missing element keeps the constructor's value.
                        If reader.Name = "Tipologia" Then tubo.Tipologia = Val(reader.ReadElementString("Tipologia"))
                        If reader.Name = "U" Then tubo.U = Val(reader.ReadElementString("U"))
                        If reader.Name = "Appartenenza" Then tubo.Appartenenza = Val(reader.ReadElementString("Appartenenza"))
                        If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))
                        If reader.Name = "Spessore" Then tubo.Spessore = Val(reader.ReadElementString("Spessore"))
                        If reader.Name = "LambdaD" Then tubo.LambdaD = Val(reader.ReadElementString("LambdaD"))
                        tubo.OUT.ReadXml(reader)
                        SI.DistribuzioneAeraulica.Tubazioni.Add(tubo)

                        reader.ReadEndElement()
                    Loop

                    ' This end tag is consumed without a name check, unlike the Tubazioni_ACQUA
                    ' list above. It relies on the TuboARIA loop having stopped exactly on that
                    ' end tag.
                    reader.ReadEndElement()
                End If

                ' The system is added even when some reads inside it failed, because execution
                ' always reaches this line.
                Me.SistemiImpiantistici_H.Add(SI)

                ' The NodeType test matters because an SI_H start tag has the same Name as the end
                ' tag. Without it, the reader could be positioned on the next SI_H and this call
                ' would try to close a start tag.
                If reader.Name = "SI_H" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            Loop


            ' The wrapper's end tag is consumed only when the reader is on it. Otherwise the W
            ' section check below sees whatever node remains.
            If reader.Name = "SistemiImpiantistici_H" Then
                reader.ReadEndElement()
            End If
        End If

        ' The SI_W section follows the SI_H pattern with a smaller layout. It has no Poli or
        ' TipoPoli, its five out objects come in the order ETA, ERO, DIS, ACC, SOL, and it has one
        ' Tubazioni_ACQUA list that fills SI.Distribuzione.
        Me.SistemiImpiantistici_W = New cl_Collezione_SistemaImpiantistico_W
        If reader.Name = "SistemiImpiantistici_W" Then
            reader.ReadStartElement("SistemiImpiantistici_W")
            Do While reader.Name = "SI_W"
                reader.ReadStartElement("SI_W")
                Dim SI As New cl_SistemaImpiantistico_W
                If reader.Name = "Tipologia" Then SI.Tipologia = Val(reader.ReadElementString("Tipologia"))
                If reader.Name = "GUID" Then SI.GUID = reader.ReadElementString("GUID")
                If reader.Name = "Nome" Then SI.Nome = reader.ReadElementString("Nome")
                If reader.Name = "Codice" Then SI.Codice = reader.ReadElementString("Codice")
                ' This order differs from SI_H (ERO and DIS replace FI, FABB and the three DIS
                ' blocks), so the SI_W elements must follow it exactly.
                SI.outETA.ReadXml(reader)
                SI.outERO.ReadXml(reader)
                SI.outDIS.ReadXml(reader)
                SI.outACC.ReadXml(reader)
                SI.outSOL.ReadXml(reader)
                ' An SI_W has only one distribution, and its pipe list is reset before the
                ' optional check.
                SI.Distribuzione.Tubazioni = New clCollezioneTubazioni
                If reader.Name = "Tubazioni_ACQUA" Then
                    reader.ReadStartElement("Tubazioni_ACQUA")
                    ' The TuboACQUA layout matches the one inside SI_H, so a change to the pipe
                    ' format has to be made in every copy of this block.
                    Do While reader.Name = "TuboACQUA"
                        reader.ReadStartElement("TuboACQUA")
                        Dim tubo As New clTubazione
                        If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")
                        If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")
                        If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")
                        If reader.Name = "GUID_Ramificazione_2013" Then tubo.GUID_Ramificazione_2013 = reader.ReadElementString("GUID_Ramificazione_2013")
                        If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))
                        If reader.Name = "Diametro_est" Then tubo.Diametro_est = Val(reader.ReadElementString("Diametro_est"))
                        If reader.Name = "Disposizione_2013" Then tubo.Disposizione_2013 = Val(reader.ReadElementString("Disposizione_2013"))
                        If reader.Name = "Tipo" Then tubo.Tipo = Val(reader.ReadElementString("Tipo"))
                        tubo.OUT.ReadXml(reader)
                        SI.Distribuzione.Tubazioni.Add(tubo)

                        reader.ReadEndElement()
                    Loop
                    ' Here the Tubazioni_ACQUA end tag is consumed unconditionally, relying on the
                    ' TuboACQUA loop stopping on it.
                    reader.ReadEndElement()
                End If

                Me.SistemiImpiantistici_W.Add(SI)
                ' This is the same guarded close as for SI_H: only an end tag named SI_W is
                ' consumed.
                If reader.Name = "SI_W" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            Loop

            ' A missing wrapper end tag simply leaves the reader in place for the SI_C check.
            If reader.Name = "SistemiImpiantistici_W" Then
                reader.ReadEndElement()
            End If
        End If


        ' The SI_C section reads its out objects in the order ETA, FI, DURATA, FABB, DISDir,
        ' DISAria, DISIdro, ACC. That order differs from SI_H, and there is no SOL, so the XML has
        ' to follow this order and not the SI_H one.
        Me.SistemiImpiantistici_C = New cl_Collezione_SistemaImpiantistico_C
        If reader.Name = "SistemiImpiantistici_C" Then
            reader.ReadStartElement("SistemiImpiantistici_C")
            Do While reader.Name = "SI_C"
                reader.ReadStartElement("SI_C")
                Dim SI As New cl_SistemaImpiantistico_C
                If reader.Name = "Tipologia" Then SI.Tipologia = Val(reader.ReadElementString("Tipologia"))
                If reader.Name = "GUID" Then SI.GUID = reader.ReadElementString("GUID")
                If reader.Name = "Nome" Then SI.Nome = reader.ReadElementString("Nome")
                If reader.Name = "Codice" Then SI.Codice = reader.ReadElementString("Codice")
                SI.outETA.ReadXml(reader)
                SI.outFI.ReadXml(reader)
                SI.outDURATA.ReadXml(reader)
                SI.outFABB.ReadXml(reader)
                SI.outDISDir.ReadXml(reader)
                SI.outDISAria.ReadXml(reader)
                SI.outDISIdro.ReadXml(reader)
                SI.outACC.ReadXml(reader)

                ' SI_C has both an idronica and an aeraulica pipe list, each reset before its
                ' optional element is checked.
                SI.DistribuzioneIdronica.Tubazioni = New clCollezioneTubazioni
                If reader.Name = "Tubazioni_ACQUA" Then
                    reader.ReadStartElement("Tubazioni_ACQUA")
                    Do While reader.Name = "TuboACQUA"
                        reader.ReadStartElement("TuboACQUA")
                        Dim tubo As New clTubazione
                        If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")
                        If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")
                        If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")
                        If reader.Name = "GUID_Ramificazione_2013" Then tubo.GUID_Ramificazione_2013 = reader.ReadElementString("GUID_Ramificazione_2013")
                        If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))
                        If reader.Name = "Diametro_est" Then tubo.Diametro_est = Val(reader.ReadElementString("Diametro_est"))
                        If reader.Name = "Disposizione_2013" Then tubo.Disposizione_2013 = Val(reader.ReadElementString("Disposizione_2013"))
                        If reader.Name = "Tipo" Then tubo.Tipo = Val(reader.ReadElementString("Tipo"))
                        tubo.OUT.ReadXml(reader)
                        SI.DistribuzioneIdronica.Tubazioni.Add(tubo)
                        reader.ReadEndElement()
                    Loop
                    ' Unlike SI_W, this close is guarded by the list's name.
                    If reader.Name = "Tubazioni_ACQUA" Then reader.ReadEndElement()
                End If

                SI.DistribuzioneAeraulica.Tubazioni = New clCollezioneTubazioni_Aria
                If reader.Name = "Tubazioni_ARIA" Then
                    reader.ReadStartElement("Tubazioni_ARIA")
                    Do While reader.Name = "TuboARIA"
                        reader.ReadStartElement("TuboARIA")
                        Dim tubo As New clTubazione_Aria
                        If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")
                        If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")
                        If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")
                        If reader.Name = "GUID_Ramificazione" Then tubo.GUID_Ramificazione = reader.ReadElementString("GUID_Ramificazione")
                        If reader.Name = "Tipologia" Then tubo.Tipologia = Val(reader.ReadElementString("Tipologia"))
                        If reader.Name = "U" Then tubo.U = Val(reader.ReadElementString("U"))
                        If reader.Name = "Appartenenza" Then tubo.Appartenenza = Val(reader.ReadElementString("Appartenenza"))
                        If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))
                        If reader.Name = "Spessore" Then tubo.Spessore = Val(reader.ReadElementString("Spessore"))
                        If reader.Name = "LambdaD" Then tubo.LambdaD = Val(reader.ReadElementString("LambdaD"))
                        tubo.OUT.ReadXml(reader)
                        SI.DistribuzioneAeraulica.Tubazioni.Add(tubo)
                        reader.ReadEndElement()
                    Loop
                    ' The Tubazioni_ARIA end tag is also consumed only when the name matches.
                    If reader.Name = "Tubazioni_ARIA" Then reader.ReadEndElement()
                End If

                Me.SistemiImpiantistici_C.Add(SI)
                ' This close checks only the name, not NodeType as the SI_H and SI_W loops do.
                If reader.Name = "SI_C" Then reader.ReadEndElement()
            Loop


            If reader.Name = "SistemiImpiantistici_C" Then
                reader.ReadEndElement()
            End If
        End If


        ' The zone collection is built from progettoCorrente and FolderTemp as they stand at call
        ' time, with False passed as its third argument.
        Me.ZoneRiscaldate = New clCollezione_ZoneRiscaldate(Me.progettoCorrente, Me.FolderTemp, False)
        If reader.Name = "ZoneRiscaldate" Then
            reader.ReadStartElement("ZoneRiscaldate")
            ' Each ZonaRiscaldata holds, in order: Id, Descrizione, the Ramificazioni_H, _W and _C
            ' lists, twenty zone out objects, the PerOgni_SI_H and PerOgni_SI_C lists, and finally
            ' bare Locale elements.
            Do While reader.Name = "ZonaRiscaldata"
                reader.ReadStartElement("ZonaRiscaldata")
                Dim ZR As New clZonaRiscaldata_11300(Me.progettoCorrente, Me.FolderTemp)
                ' Id goes through Val, so "7" gives 7 and non-numeric text gives 0. A missing Id
                ' keeps whatever the constructor set.
                If reader.Name = "Id" Then ZR.Id = Val(reader.ReadElementString("Id"))
                If reader.Name = "Descrizione" Then ZR.Descrizione = reader.ReadElementString("Descrizione")

                ' Each branch list is replaced before its optional check, so a zone without
                ' Ramificazioni_H has an empty list.
                ZR.Ramificazioni_H = New cl_Collezione_Ramificazioni_H
                If reader.Name = "Ramificazioni_H" Then
                    reader.ReadStartElement("Ramificazioni_H")
                    Do While reader.Name = "Ramificazione_H"
                        reader.ReadStartElement("Ramificazione_H")
                        Dim rr As New cl_Ramificazione_H
                        If reader.Name = "Nome" Then rr.Nome = reader.ReadElementString("Nome")
                        If reader.Name = "GUID" Then rr.GUID = reader.ReadElementString("GUID")
                        ' GUID_SI is kept as text. This method does not look for a matching system
                        ' in SistemiImpiantistici_H.
                        If reader.Name = "GUID_SI" Then rr.GUID_SI = reader.ReadElementString("GUID_SI")
                        ' The XML element Eta feeds Eta_rg here. Renaming either side means
                        ' updating this mapping.
                        If reader.Name = "Eta" Then rr.Eta_rg = Val(reader.ReadElementString("Eta"))

                        ' A Ramificazione_H has seven out objects, read in this order after the
                        ' scalar fields: REG, EMI, DISCarichi, CT, FABB_EFF_H, DISIdro_DETT,
                        ' DISAria.
                        rr.outREG.ReadXml(reader)
                        rr.outEMI.ReadXml(reader)
                        rr.outDISCarichi_2013.ReadXml(reader)
                        rr.outCT_2013.ReadXml(reader)
                        rr.outFABB_EFF_H_2013.ReadXml(reader)
                        rr.outDISIdro_DETT_2013.ReadXml(reader)
                        rr.outDISAria_2013.ReadXml(reader)

                        ZR.Ramificazioni_H.Add(rr)
                        reader.ReadEndElement()
                    Loop
                    ' The Ramificazioni_H end tag is consumed without a name check, so the loop
                    ' must have stopped on it.
                    reader.ReadEndElement()
                End If

                ZR.Ramificazioni_W = New cl_Collezione_Ramificazioni_W
                If reader.Name = "Ramificazioni_W" Then
                    reader.ReadStartElement("Ramificazioni_W")
                    Do While reader.Name = "Ramificazione_W"
                        reader.ReadStartElement("Ramificazione_W")
                        Dim rr As New cl_Ramificazione_W
                        If reader.Name = "Nome" Then rr.Nome = reader.ReadElementString("Nome")
                        If reader.Name = "GUID" Then rr.GUID = reader.ReadElementString("GUID")
                        If reader.Name = "GUID_SI" Then rr.GUID_SI = reader.ReadElementString("GUID_SI")
                        ' In a Ramificazione_W, the same Eta element feeds eta_W_er, and only one
                        ' out object follows.
                        If reader.Name = "Eta" Then rr.eta_W_er = Val(reader.ReadElementString("Eta"))
                        rr.outERO_2013.ReadXml(reader)
                        ZR.Ramificazioni_W.Add(rr)
                        reader.ReadEndElement()
                    Loop
                    ' Unlike the _H branch list, the _W list is closed only when the reader is on
                    ' its name.
                    If reader.Name = "Ramificazioni_W" Then reader.ReadEndElement()
                End If

                ZR.Ramificazioni_C = New cl_Collezione_Ramificazioni_C
                If reader.Name = "Ramificazioni_C" Then
                    reader.ReadStartElement("Ramificazioni_C")
                    Do While reader.Name = "Ramificazione_C"
                        reader.ReadStartElement("Ramificazione_C")
                        Dim rr As New cl_Ramificazione_C
                        If reader.Name = "Nome" Then rr.Nome = reader.ReadElementString("Nome")
                        If reader.Name = "GUID" Then rr.GUID = reader.ReadElementString("GUID")
                        If reader.Name = "GUID_SI" Then rr.GUID_SI = reader.ReadElementString("GUID_SI")
                        If reader.Name = "Eta" Then rr.Eta_rg = Val(reader.ReadElementString("Eta"))


                        ' A Ramificazione_C has no REG or CT block. It has EMI, DISCarichi,
                        ' FABB_EFF_C, DISIdro_DETT and DISAria, in that order.
                        rr.outEMI.ReadXml(reader)
                        rr.outDISCarichi_2013.ReadXml(reader)
                        rr.outFABB_EFF_C_2013.ReadXml(reader)
                        rr.outDISIdro_DETT_2013.ReadXml(reader)
                        rr.outDISAria_2013.ReadXml(reader)
                        ZR.Ramificazioni_C.Add(rr)
                        reader.ReadEndElement()
                    Loop
                    If reader.Name = "Ramificazioni_C" Then reader.ReadEndElement()
                End If

                ' These twenty zone-level reads run unconditionally and in a fixed order after the
                ' branch lists. Each one starts from the node the previous one left.
                ZR.outILL.ReadXml(reader)
                ZR.outTRA.ReadXml(reader)
                ZR.outDURATE_2013.ReadXml(reader)
                ZR.outSI_H_2013.ReadXml(reader)
                ZR.outSI_C_2013.ReadXml(reader)
                ZR.outFABB_IDEALE_H.ReadXml(reader)
                ZR.outFABB_IDEALE_C.ReadXml(reader)
                ZR.outFC.ReadXml(reader)
                ZR.outACC_W_2013.ReadXml(reader)
                ZR.outDISIdro_H_2013.ReadXml(reader)
                ZR.outDISIdro_C_2013.ReadXml(reader)
                ZR.outDISAria_H_2013.ReadXml(reader)
                ZR.outDISAria_C_2013.ReadXml(reader)
                ZR.outDIS_W_2013.ReadXml(reader)

                ZR.outDISAria_V_2013.ReadXml(reader)
                ZR.outEMI_H_2013.ReadXml(reader)
                ZR.outEMI_C_2013.ReadXml(reader)
                ZR.outETA_H_2013.ReadXml(reader)

                ZR.outSOL.ReadXml(reader)
                ZR.outRECUPERO_W.ReadXml(reader)

                ' Both PerOgni lists are reset before their optional wrapper is checked.
                ZR.coll_OUT_PerOgni_SI_H_2013 = New clZR_Collezione_OUTPUT_PerOgni_SI_H_C_2013
                If reader.Name = "PerOgni_SI_H" Then
                    reader.ReadStartElement("PerOgni_SI_H")
                    ' The loop tests for the item's element name but does not open it.
                    ' clZR_OUTPUT_PerOgni_SI_H_C_2013.ReadXml gets the reader on the start tag and
                    ' must consume the whole element, including its end tag, or the loop would
                    ' meet the same node again.
                    Do While reader.Name = "clZR_OUTPUT_PerOgni_SI_H_C_2013"
                        Dim outt As New clZR_OUTPUT_PerOgni_SI_H_C_2013
                        outt.ReadXml(reader)
                        ZR.coll_OUT_PerOgni_SI_H_2013.Add(outt)
                        ' Clearing outt affects only the local variable. The collection keeps the
                        ' object that was just added.
                        outt = Nothing
                    Loop
                    If reader.Name = "PerOgni_SI_H" Then reader.ReadEndElement()
                End If

                ZR.coll_OUT_PerOgni_SI_C_2013 = New clZR_Collezione_OUTPUT_PerOgni_SI_H_C_2013
                If reader.Name = "PerOgni_SI_C" Then
                    reader.ReadStartElement("PerOgni_SI_C")
                    ' The _C list uses the same item type and element name as the _H list, so only
                    ' the wrapper name tells the two apart.
                    Do While reader.Name = "clZR_OUTPUT_PerOgni_SI_H_C_2013"
                        Dim outt As New clZR_OUTPUT_PerOgni_SI_H_C_2013
                        outt.ReadXml(reader)
                        ZR.coll_OUT_PerOgni_SI_C_2013.Add(outt)
                        outt = Nothing
                    Loop
                    If reader.Name = "PerOgni_SI_C" Then reader.ReadEndElement()
                End If

                ' Locale elements sit directly inside ZonaRiscaldata with no wrapper. The loop
                ' ends at the first non-Locale node, normally the ZonaRiscaldata end tag.
                ZR.collLocali = New clCollezioneLocali_11300(Me.progettoCorrente, Me.FolderTemp)
                Do While reader.Name = "Locale"
                    reader.ReadStartElement("Locale")
                    Dim L As New clLocale_11300(Me.progettoCorrente, Me.FolderTemp)
                    If reader.Name = "Id" Then L.Id = Val(reader.ReadElementString("Id"))
                    ' The XML element Nome fills L.Descrizione, not a Nome property.
                    If reader.Name = "Nome" Then L.Descrizione = reader.ReadElementString("Nome")
                    L.outILL.ReadXml(reader)
                    ZR.collLocali.Add(L)
                    ' The guarded close consumes only a Locale end tag. If outILL left the reader
                    ' somewhere else, nothing is consumed here and the loop condition decides
                    ' whether to continue.
                    If reader.Name = "Locale" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                Loop

                Me.ZoneRiscaldate.Add(ZR)

                ' The NodeType check is needed because the following sibling ZonaRiscaldata start
                ' tag has the same Name.
                If reader.Name = "ZonaRiscaldata" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            Loop

            ' And is used here instead of AndAlso. Both operands are side-effect-free Boolean
            ' comparisons, so the result is the same.
            If reader.Name = "ZoneRiscaldate" And reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End If


        ' Each Accumulo holds Nome, GUID, the GUID_SI_H, GUID_SI_W and GUID_SI_C links as text,
        ' Servizio as a number, then outTETA, outH, outW and outC in that order.
        Me.Accumuli = New cl_CollezioneAccumulo
        If reader.Name = "Accumuli" Then
            reader.ReadStartElement("Accumuli")
            Do While reader.Name = "Accumulo"
                reader.ReadStartElement("Accumulo")
                Dim A As New cl_Accumulo
                If reader.Name = "Nome" Then A.Nome = reader.ReadElementString("Nome")
                If reader.Name = "GUID" Then A.GUID = reader.ReadElementString("GUID")
                If reader.Name = "GUID_SI_H" Then A.GUID_SI_H = reader.ReadElementString("GUID_SI_H")
                If reader.Name = "GUID_SI_W" Then A.GUID_SI_W = reader.ReadElementString("GUID_SI_W")
                If reader.Name = "GUID_SI_C" Then A.GUID_SI_C = reader.ReadElementString("GUID_SI_C")
                ' Servizio goes through Val, so a value such as "2" gives 2 and non-numeric text
                ' gives 0.
                If reader.Name = "Servizio" Then A.Servizio = Val(reader.ReadElementString("Servizio"))

                A.outTETA.ReadXml(reader)
                A.outH.ReadXml(reader)
                A.outW.ReadXml(reader)
                A.outC.ReadXml(reader)

                Me.Accumuli.Add(A)

                ' Every Accumulo is closed unconditionally, so its out objects must leave the
                ' reader on the Accumulo end tag.
                reader.ReadEndElement()
            Loop


            If reader.Name = "Accumuli" Then
                reader.ReadEndElement()
            End If
        End If

        ' Each SolareTermico holds Nome, GUID, two Boolean flags, two link GUIDs, then outH and
        ' outW.
        Me.SolariTermici = New cl_CollezioneSolareTermico
        If reader.Name = "SolariTermici" Then
            reader.ReadStartElement("SolariTermici")
            Do While reader.Name = "SolareTermico"
                reader.ReadStartElement("SolareTermico")
                Dim A As New cl_SolareTermico
                If reader.Name = "Nome" Then A.Nome = reader.ReadElementString("Nome")
                If reader.Name = "GUID" Then A.GUID = reader.ReadElementString("GUID")
                ' The flag text is converted implicitly to the property type, so it must read like
                ' True or False. If the conversion throws, the element is already consumed and
                ' only the assignment is lost.
                If reader.Name = "boolServoH" Then
                    A.boolServoH = reader.ReadElementString("boolServoH")
                End If
                If reader.Name = "boolServoW" Then
                    A.boolServoW = reader.ReadElementString("boolServoW")
                End If
                If reader.Name = "GUID_SI_H" Then A.GUID_SI_H = reader.ReadElementString("GUID_SI_H")
                If reader.Name = "GUID_SI_W" Then A.GUID_SI_W = reader.ReadElementString("GUID_SI_W")

                A.outH.ReadXml(reader)
                A.outW.ReadXml(reader)

                Me.SolariTermici.Add(A)

                reader.ReadEndElement()
            Loop


            If reader.Name = "SolariTermici" Then
                reader.ReadEndElement()
            End If
        End If

        Me.SolariFotovoltaici = New cl_CollezioneSolareFotovoltaico
        If reader.Name = "SolariFotovoltaici" Then
            reader.ReadStartElement("SolariFotovoltaici")
            Do While reader.Name = "SolareFotovoltaico"
                reader.ReadStartElement("SolareFotovoltaico")
                Dim A As New cl_SolareFotovoltaico
                ' The name is stored under the short element name n, as it is for CT below, and it
                ' is assigned to A.Nome.
                If reader.Name = "n" Then A.Nome = reader.ReadElementString("n")
                If reader.Name = "GUID" Then A.GUID = reader.ReadElementString("GUID")

                ' Each SolareFotovoltaico has one out object, read right after GUID.
                A.out.ReadXml(reader)

                Me.SolariFotovoltaici.Add(A)

                reader.ReadEndElement()
            Loop


            If reader.Name = "SolariFotovoltaici" Then
                reader.ReadEndElement()
            End If
        End If

        ' Each SingolaUTA holds Nome, GUID, Servizio, GUID_SI_H, GUID_SI_C, two Boolean flags,
        ' then OUT_H and OUT_C.
        Me.UTA = New cl_CollezioneUTA
        If reader.Name = "UTA" Then
            reader.ReadStartElement("UTA")
            Do While reader.Name = "SingolaUTA"
                reader.ReadStartElement("SingolaUTA")
                Dim A As New cl_UTA
                If reader.Name = "Nome" Then A.Nome = reader.ReadElementString("Nome")
                If reader.Name = "GUID" Then A.GUID = reader.ReadElementString("GUID")
                ' Here Servizio comes before the GUID links, unlike in Accumulo. Each element type
                ' has its own order, and it has to be kept.
                If reader.Name = "Servizio" Then A.Servizio = Val(reader.ReadElementString("Servizio"))

                If reader.Name = "GUID_SI_H" Then A.GUID_SI_H = reader.ReadElementString("GUID_SI_H")
                If reader.Name = "GUID_SI_C" Then A.GUID_SI_C = reader.ReadElementString("GUID_SI_C")
                ' Like boolServoH, the fan flags rely on implicit String-to-Boolean conversion of
                ' the element text.
                If reader.Name = "boolVentilatoreMandata" Then
                    A.boolVentilatoreMandata = reader.ReadElementString("boolVentilatoreMandata")
                End If
                If reader.Name = "boolVentilatoreRipresa" Then
                    A.boolVentilatoreRipresa = reader.ReadElementString("boolVentilatoreRipresa")
                End If
                A.OUT_H.ReadXml(reader)
                A.OUT_C.ReadXml(reader)

                Me.UTA.Add(A)

                reader.ReadEndElement()
            Loop


            If reader.Name = "UTA" Then
                reader.ReadEndElement()
            End If
        End If

        ' Each CT holds GUID, four link GUIDs, Servizio, n as its name, four out objects, and then
        ' three generator sequences with no wrapper elements.
        Me.CentraliTermiche = New cl_CollezioneCentraleTermica
        If reader.Name = "CentraliTermiche" Then
            reader.ReadStartElement("CentraliTermiche")
            Do While reader.Name = "CT"
                reader.ReadStartElement("CT")
                Dim CT As New cl_CentraleTermica

                If reader.Name = "GUID" Then CT.GUID = reader.ReadElementString("GUID")

                If reader.Name = "GUID_SI_H" Then CT.GUID_SI_H = reader.ReadElementString("GUID_SI_H")
                If reader.Name = "GUID_SI_W" Then CT.GUID_SI_W = reader.ReadElementString("GUID_SI_W")
                If reader.Name = "GUID_SI_C" Then CT.GUID_SI_C = reader.ReadElementString("GUID_SI_C")
                If reader.Name = "GUID_UTA" Then CT.GUID_UTA = reader.ReadElementString("GUID_UTA")

                If reader.Name = "Servizio" Then CT.Servizio = Val(reader.ReadElementString("Servizio"))

                ' The name element n comes after Servizio in a CT, whereas in most other elements
                ' the name comes first.
                If reader.Name = "n" Then CT.Nome = reader.ReadElementString("n")

                ' outHW_SenzaPriorita is read before outH, outW and outC, and the XML must follow
                ' that order.
                CT.outHW_SenzaPriorita.ReadXml(reader)
                CT.outH.ReadXml(reader)
                CT.outW.ReadXml(reader)
                CT.outC.ReadXml(reader)

                ' The gen_DB, gen_XML and gen_CALCOLO elements sit directly inside CT and must
                ' come in that order. A gen_DB that appears after a gen_XML is not read by any
                ' loop.
                CT.generatori_DB = New clCollezioneGeneratore_DB
                Do While reader.Name = "gen_DB"
                    reader.ReadStartElement("gen_DB")
                    Dim g As New clGeneratore_DB
                    If reader.Name = "ID" Then g.ID = Val(reader.ReadElementString("ID"))
                    If reader.Name = "Categoria" Then g.Categoria = Val(reader.ReadElementString("Categoria"))
                    ' GUID_XML is stored as text. This method does not link it to any gen_XML
                    ' entry.
                    If reader.Name = "GUID_XML" Then g.GUID_XML = reader.ReadElementString("GUID_XML")
                    If reader.Name = "NomeGeneratore" Then g.NomeGeneratore = reader.ReadElementString("NomeGeneratore")
                    CT.generatori_DB.Add(g)
                    reader.ReadEndElement()
                Loop

                CT.generatori_XML = New clCollezioneGeneratoreBase_XML
                Do While reader.Name = "gen_XML"
                    reader.ReadStartElement("gen_XML")
                    Dim g As New clGeneratoreBase_XML
                    If reader.Name = "GUID_XML" Then g.GUID_XML = reader.ReadElementString("GUID_XML")
                    If reader.Name = "GUID_appartenenza" Then g.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")
                    If reader.Name = "ID_Cened" Then g.ID_Cened = reader.ReadElementString("ID_Cened")
                    If reader.Name = "IDGruppo_Cened" Then g.IDGruppo_Cened = reader.ReadElementString("IDGruppo_Cened")
                    ' The element here is lowercase categoria, while gen_DB uses Categoria. XML
                    ' names are case-sensitive, so the two must not be swapped.
                    If reader.Name = "categoria" Then g.categoria = Val(reader.ReadElementString("categoria"))
                    If reader.Name = "Servizio" Then g.Servizio = Val(reader.ReadElementString("Servizio"))
                    ' Combustibile is kept as text without Val.
                    If reader.Name = "Combustibile" Then g.Combustibile = reader.ReadElementString("Combustibile")
                    CT.generatori_XML.Add(g)
                    reader.ReadEndElement()
                Loop

                CT.generatori_CALCOLO = New clCollezioneGeneratoreCalcolo_2013
                ' Here this method opens gen_CALCOLO itself and closes it after g.ReadXml.
                ' clGeneratore_Calcolo_2013.ReadXml therefore reads only the content, which is the
                ' opposite convention from the PerOgni items.
                Do While reader.Name = "gen_CALCOLO"
                    reader.ReadStartElement("gen_CALCOLO")
                    Dim g As New clGeneratore_Calcolo_2013
                    g.ReadXml(reader)
                    CT.generatori_CALCOLO.Add(g)
                    reader.ReadEndElement()
                Loop

                Me.CentraliTermiche.Add(CT)
                ' The CT end tag is consumed unconditionally, so the last generator loop must stop
                ' on it.
                reader.ReadEndElement()
            Loop


            If reader.Name = "CentraliTermiche" Then
                reader.ReadEndElement()
            End If
        End If

        Me.UnitàImmobiliari = New clCollezioneUnitàImmobiliari
        ' The element name is UnitaImmobiliari, without the accent that the property
        ' UnitàImmobiliari has.
        If reader.Name = "UnitaImmobiliari" Then
            reader.ReadStartElement("UnitaImmobiliari")
            Do While reader.Name = "UI"
                reader.ReadStartElement("UI")
                Dim UI As New UnitàImmobiliare
                If reader.Name = "GUID" Then UI.GUID = reader.ReadElementString("GUID")
                If reader.Name = "Nome" Then UI.Nome = reader.ReadElementString("Nome")

                ' The eighteen UI reads are three groups of six, each in the service order H, W,
                ' C, L, V, T: first outPhv, then outCG, then out_UnitaCalcolo.
                UI.outPhv_H_2013.ReadXml(reader)
                UI.outPhv_W_2013.ReadXml(reader)
                UI.outPhv_C_2013.ReadXml(reader)
                UI.outPhv_L_2013.ReadXml(reader)
                UI.outPhv_V_2013.ReadXml(reader)
                UI.outPhv_T_2013.ReadXml(reader)
                UI.outCG_H_2013.ReadXml(reader)
                UI.outCG_W_2013.ReadXml(reader)
                UI.outCG_C_2013.ReadXml(reader)
                UI.outCG_L_2013.ReadXml(reader)
                UI.outCG_V_2013.ReadXml(reader)
                UI.outCG_T_2013.ReadXml(reader)
                UI.out_UnitaCalcoloH_2013.ReadXml(reader)
                UI.out_UnitaCalcoloW_2013.ReadXml(reader)
                UI.out_UnitaCalcoloC_2013.ReadXml(reader)
                UI.out_UnitaCalcoloL_2013.ReadXml(reader)
                UI.out_UnitaCalcoloV_2013.ReadXml(reader)
                UI.out_UnitaCalcoloT_2013.ReadXml(reader)

                Me.UnitàImmobiliari.Add(UI)

                reader.ReadEndElement()
            Loop
            ' The UnitaImmobiliari end tag is consumed without a name check.
            reader.ReadEndElement()
        End If

        ' The six centralised outputs get new instances and are read unconditionally, with no
        ' wrapper check, in the order H, W, C, L, V, T, starting from whatever node follows the
        ' UnitaImmobiliari section.
        Me.UnitaCalcoloH_CENTRALIZZATA = New cl_UnitaDiCalcolo_OUTPUT_PerServizio
        Me.UnitaCalcoloH_CENTRALIZZATA.ReadXml(reader)
        Me.UnitaCalcoloW_CENTRALIZZATA = New cl_UnitaDiCalcolo_OUTPUT_PerServizio
        Me.UnitaCalcoloW_CENTRALIZZATA.ReadXml(reader)
        Me.UnitaCalcoloC_CENTRALIZZATA = New cl_UnitaDiCalcolo_OUTPUT_PerServizio
        Me.UnitaCalcoloC_CENTRALIZZATA.ReadXml(reader)
        Me.UnitaCalcoloL_CENTRALIZZATA = New cl_UnitaDiCalcolo_OUTPUT_PerServizio
        Me.UnitaCalcoloL_CENTRALIZZATA.ReadXml(reader)
        Me.UnitaCalcoloV_CENTRALIZZATA = New cl_UnitaDiCalcolo_OUTPUT_PerServizio
        Me.UnitaCalcoloV_CENTRALIZZATA.ReadXml(reader)
        Me.UnitaCalcoloT_CENTRALIZZATA = New cl_UnitaDiCalcolo_OUTPUT_PerServizio
        Me.UnitaCalcoloT_CENTRALIZZATA.ReadXml(reader)


        ' The next five lists use the same TuboACQUA layout as inside the systems, but they fill
        ' fields of this object directly. Each list is reset first, so a missing section leaves it
        ' empty.
        Me.Tubazioni_ACQUA_Terziario_H = New clCollezioneTubazioni
        If reader.Name = "Tubazioni_ACQUA_Terziario_H" Then
            reader.ReadStartElement("Tubazioni_ACQUA_Terziario_H")

            Do While reader.Name = "TuboACQUA"
                reader.ReadStartElement("TuboACQUA")

                Dim tubo As New clTubazione
                If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")

                If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")

                If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")

                If reader.Name = "GUID_Ramificazione_2013" Then tubo.GUID_Ramificazione_2013 = reader.ReadElementString("GUID_Ramificazione_2013")

                ' Lunghezza and Diametro_est go through Val: "12.5" gives 12.5, while "12,5" gives
                ' 12 because Val stops at the comma.
                If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))

                If reader.Name = "Diametro_est" Then tubo.Diametro_est = Val(reader.ReadElementString("Diametro_est"))
                If reader.Name = "Disposizione_2013" Then tubo.Disposizione_2013 = Val(reader.ReadElementString("Disposizione_2013"))

                If reader.Name = "Tipo" Then tubo.Tipo = Val(reader.ReadElementString("Tipo"))

                tubo.OUT.ReadXml(reader)
                Me.Tubazioni_ACQUA_Terziario_H.Add(tubo)

                ' Every TuboACQUA is closed unconditionally, so tubo.OUT.ReadXml must leave the
                ' reader on the pipe's end tag.
                reader.ReadEndElement()
            Loop
            If reader.Name = "Tubazioni_ACQUA_Terziario_H" Then
                reader.ReadEndElement()
            End If
        End If


        ' This list has the same layout and is filled into Tubazioni_ACQUA_Terziario_C.
        Me.Tubazioni_ACQUA_Terziario_C = New clCollezioneTubazioni
        If reader.Name = "Tubazioni_ACQUA_Terziario_C" Then
            reader.ReadStartElement("Tubazioni_ACQUA_Terziario_C")

            Do While reader.Name = "TuboACQUA"
                reader.ReadStartElement("TuboACQUA")

                Dim tubo As New clTubazione
                If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")

                If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")

                If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")

                If reader.Name = "GUID_Ramificazione_2013" Then tubo.GUID_Ramificazione_2013 = reader.ReadElementString("GUID_Ramificazione_2013")

                If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))

                If reader.Name = "Diametro_est" Then tubo.Diametro_est = Val(reader.ReadElementString("Diametro_est"))
                If reader.Name = "Disposizione_2013" Then tubo.Disposizione_2013 = Val(reader.ReadElementString("Disposizione_2013"))

                If reader.Name = "Tipo" Then tubo.Tipo = Val(reader.ReadElementString("Tipo"))

                tubo.OUT.ReadXml(reader)
                Me.Tubazioni_ACQUA_Terziario_C.Add(tubo)

                reader.ReadEndElement()
            Loop

            If reader.Name = "Tubazioni_ACQUA_Terziario_C" Then

                reader.ReadEndElement()
            End If
        End If

        ' This is the same TuboACQUA block again, for Tubazioni_ACQUA_Utenza_Secondario_H. The
        ' wrapper name alone decides which field receives the pipes.
        Me.Tubazioni_ACQUA_Utenza_Secondario_H = New clCollezioneTubazioni
        If reader.Name = "Tubazioni_ACQUA_Utenza_Secondario_H" Then
            reader.ReadStartElement("Tubazioni_ACQUA_Utenza_Secondario_H")

            Do While reader.Name = "TuboACQUA"
                reader.ReadStartElement("TuboACQUA")

                Dim tubo As New clTubazione
                If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")

                If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")

                If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")

                If reader.Name = "GUID_Ramificazione_2013" Then tubo.GUID_Ramificazione_2013 = reader.ReadElementString("GUID_Ramificazione_2013")

                If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))

                If reader.Name = "Diametro_est" Then tubo.Diametro_est = Val(reader.ReadElementString("Diametro_est"))
                If reader.Name = "Disposizione_2013" Then tubo.Disposizione_2013 = Val(reader.ReadElementString("Disposizione_2013"))

                If reader.Name = "Tipo" Then tubo.Tipo = Val(reader.ReadElementString("Tipo"))

                tubo.OUT.ReadXml(reader)
                Me.Tubazioni_ACQUA_Utenza_Secondario_H.Add(tubo)

                reader.ReadEndElement()
            Loop
            If reader.Name = "Tubazioni_ACQUA_Utenza_Secondario_H" Then
                reader.ReadEndElement()
            End If
        End If


        ' The same block fills Tubazioni_ACQUA_Utenza_Secondario_W.
        Me.Tubazioni_ACQUA_Utenza_Secondario_W = New clCollezioneTubazioni
        If reader.Name = "Tubazioni_ACQUA_Utenza_Secondario_W" Then
            reader.ReadStartElement("Tubazioni_ACQUA_Utenza_Secondario_W")

            Do While reader.Name = "TuboACQUA"
                reader.ReadStartElement("TuboACQUA")

                Dim tubo As New clTubazione
                If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")

                If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")

                If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")

                If reader.Name = "GUID_Ramificazione_2013" Then tubo.GUID_Ramificazione_2013 = reader.ReadElementString("GUID_Ramificazione_2013")

                If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))

                If reader.Name = "Diametro_est" Then tubo.Diametro_est = Val(reader.ReadElementString("Diametro_est"))
                If reader.Name = "Disposizione_2013" Then tubo.Disposizione_2013 = Val(reader.ReadElementString("Disposizione_2013"))

                If reader.Name = "Tipo" Then tubo.Tipo = Val(reader.ReadElementString("Tipo"))

                tubo.OUT.ReadXml(reader)
                Me.Tubazioni_ACQUA_Utenza_Secondario_W.Add(tubo)

                reader.ReadEndElement()
            Loop
            If reader.Name = "Tubazioni_ACQUA_Utenza_Secondario_W" Then
                reader.ReadEndElement()
            End If
        End If


        ' The same block fills Tubazioni_ACQUA_Utenza_Secondario_C.
        Me.Tubazioni_ACQUA_Utenza_Secondario_C = New clCollezioneTubazioni
        If reader.Name = "Tubazioni_ACQUA_Utenza_Secondario_C" Then
            reader.ReadStartElement("Tubazioni_ACQUA_Utenza_Secondario_C")

            Do While reader.Name = "TuboACQUA"
                reader.ReadStartElement("TuboACQUA")

                Dim tubo As New clTubazione
                If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")

                If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")

                If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")

                If reader.Name = "GUID_Ramificazione_2013" Then tubo.GUID_Ramificazione_2013 = reader.ReadElementString("GUID_Ramificazione_2013")

                If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))

                If reader.Name = "Diametro_est" Then tubo.Diametro_est = Val(reader.ReadElementString("Diametro_est"))
                If reader.Name = "Disposizione_2013" Then tubo.Disposizione_2013 = Val(reader.ReadElementString("Disposizione_2013"))

                If reader.Name = "Tipo" Then tubo.Tipo = Val(reader.ReadElementString("Tipo"))

                tubo.OUT.ReadXml(reader)
                Me.Tubazioni_ACQUA_Utenza_Secondario_C.Add(tubo)

                reader.ReadEndElement()
            Loop
            If reader.Name = "Tubazioni_ACQUA_Utenza_Secondario_C" Then

                reader.ReadEndElement()
            End If
        End If


        ' The last two lists use the TuboARIA layout, with fields in the same order as the
        ' TuboARIA reads inside the systems.
        Me.Tubazioni_ARIA_Utenza_Secondario_H = New clCollezioneTubazioni_Aria
        If reader.Name = "Tubazioni_ARIA_Utenza_Secondario_H" Then
            reader.ReadStartElement("Tubazioni_ARIA_Utenza_Secondario_H")

            Do While reader.Name = "TuboARIA"
                reader.ReadStartElement("TuboARIA")

                Dim tubo As New clTubazione_Aria
                If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")

                If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")

                If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")

                If reader.Name = "GUID_Ramificazione" Then tubo.GUID_Ramificazione = reader.ReadElementString("GUID_Ramificazione")
                If reader.Name = "Tipologia" Then tubo.Tipologia = Val(reader.ReadElementString("Tipologia"))
                If reader.Name = "U" Then tubo.U = Val(reader.ReadElementString("U"))
                If reader.Name = "Appartenenza" Then tubo.Appartenenza = Val(reader.ReadElementString("Appartenenza"))
                If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))
                If reader.Name = "Spessore" Then tubo.Spessore = Val(reader.ReadElementString("Spessore"))
                If reader.Name = "LambdaD" Then tubo.LambdaD = Val(reader.ReadElementString("LambdaD"))


                tubo.OUT.ReadXml(reader)
                Me.Tubazioni_ARIA_Utenza_Secondario_H.Add(tubo)

                reader.ReadEndElement()
            Loop
            If reader.Name = "Tubazioni_ARIA_Utenza_Secondario_H" Then
                reader.ReadEndElement()
            End If
        End If


        ' This list fills Tubazioni_ARIA_Utenza_Secondario_C and is the last section before the
        ' root's end tag.
        Me.Tubazioni_ARIA_Utenza_Secondario_C = New clCollezioneTubazioni_Aria
        If reader.Name = "Tubazioni_ARIA_Utenza_Secondario_C" Then
            reader.ReadStartElement("Tubazioni_ARIA_Utenza_Secondario_C")

            Do While reader.Name = "TuboARIA"
                reader.ReadStartElement("TuboARIA")

                Dim tubo As New clTubazione_Aria
                If reader.Name = "GUID" Then tubo.GUID = reader.ReadElementString("GUID")

                If reader.Name = "Descrizione" Then tubo.Descrizione = reader.ReadElementString("Descrizione")

                If reader.Name = "GUID_appartenenza" Then tubo.GUID_appartenenza = reader.ReadElementString("GUID_appartenenza")

                If reader.Name = "GUID_Ramificazione" Then tubo.GUID_Ramificazione = reader.ReadElementString("GUID_Ramificazione")
                If reader.Name = "Tipologia" Then tubo.Tipologia = Val(reader.ReadElementString("Tipologia"))
                If reader.Name = "U" Then tubo.U = Val(reader.ReadElementString("U"))
                If reader.Name = "Appartenenza" Then tubo.Appartenenza = Val(reader.ReadElementString("Appartenenza"))
                If reader.Name = "Lunghezza" Then tubo.Lunghezza = Val(reader.ReadElementString("Lunghezza"))
                If reader.Name = "Spessore" Then tubo.Spessore = Val(reader.ReadElementString("Spessore"))
                If reader.Name = "LambdaD" Then tubo.LambdaD = Val(reader.ReadElementString("LambdaD"))
                tubo.OUT.ReadXml(reader)
                Me.Tubazioni_ARIA_Utenza_Secondario_C.Add(tubo)

                reader.ReadEndElement()
            Loop
            ' This end tag is consumed unconditionally, relying on the TuboARIA loop having
            ' stopped on it.
            reader.ReadEndElement()
        End If
        ' The root is closed only when the reader reaches the Risultati end tag. If an earlier
        ' section left the reader elsewhere, the method returns with the reader at that point.
        If reader.Name = "Risultati" Then
            reader.ReadEndElement()
        End If

    End Sub

End Class
