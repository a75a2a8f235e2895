' Writes the computed plant results into one XML document rooted at "Risultati", using the
' XmlWriter the caller passes in. It goes through the class's collections in a fixed order:
' SistemiImpiantistici_H, _W and _C, ZoneRiscaldate with their active branches and rooms,
' Accumuli, SolariTermici, SolariFotovoltaici, UTA, CentraliTermiche, UnitàImmobiliari, the
' centralized calculation units and the standalone pipe lists. For each item it opens an element,
' writes the identifying fields as text and then calls that object's own WriteXml for each result
' block. All of these calls share the same writer, so each nested WriteXml must leave the writer
' at the element depth where it started. Otherwise the closing calls here would end up under the
' wrong parents.
Imports TERMOLOG.Archivi

Partial Public Class clSalvataggio_DettagliImpianto_2013

    'Sub WriteXML per i risultati

    Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

        ' This applies to the whole method. When any statement raises an error, execution goes on
        ' with the next statement and the caller never receives an exception. Each open and each
        ' close is its own statement, so if a nested WriteXml fails, the matching WriteEndElement
        ' after it still runs and later sections keep their nesting. If a WriteStartElement alone
        ' fails, every later close moves one level up.
        On Error Resume Next

        ' WriteStartDocument writes the XML declaration and has to be the first output on the
        ' writer. WriteEndDocument is not called here. The last WriteEndElement closes the root,
        ' and the caller is left to flush or close the writer.
        writer.WriteStartDocument()

        ' Root element. It stays open through every section below and is closed only by the final
        ' WriteEndElement of the method.
        writer.WriteStartElement("Risultati")

        ' The wrapper is written even when SistemiImpiantistici_H is empty, and then it has no
        ' children. Each system inside it becomes one SI_H element.
        writer.WriteStartElement("SistemiImpiantistici_H")
        For Each Si In SistemiImpiantistici_H


            ' An SI_H holds, in this order: its identifying fields, its result blocks, the
            ' Tubazioni_ACQUA list and then the Tubazioni_ARIA list. It is closed after both pipe
            ' lists.
            writer.WriteStartElement("SI_H")

            ' Str formats a number with a period as the decimal separator whatever the culture,
            ' and puts a leading space before non-negative values. For example, Str(12.5) gives "
            ' 12.5" and Str(-3) gives "-3", so these texts can begin with a space.
            writer.WriteElementString("Tipologia", Str(Si.Tipologia))
            ' GUID, Nome and Codice are written as they are, without Str, so no leading space is
            ' added.
            writer.WriteElementString("GUID", (Si.GUID))
            writer.WriteElementString("Nome", (Si.Nome))
            writer.WriteElementString("Codice", (Si.Codice))

            ' Only SI_H items write Poli and TipoPoli. They are passed without Str, so they do not
            ' get the leading space that Str adds to Tipologia.
            writer.WriteElementString("Poli", Si.Polivalente)
            writer.WriteElementString("TipoPoli", Si.TipoPolivalente)

            ' Each out* object writes its own markup into the open SI_H. These calls set the order
            ' of the children in the file. The SI_C block lists the same kinds of blocks in a
            ' different order: outDURATA comes before outFABB, and outDISDir comes before
            ' outDISAria and outDISIdro.
            Si.outETA.WriteXml(writer)
            Si.outFI.WriteXml(writer)
            Si.outFABB.WriteXml(writer)
            Si.outDISIdro.WriteXml(writer)
            Si.outDISAria.WriteXml(writer)
            Si.outDISDir.WriteXml(writer)
            Si.outACC.WriteXml(writer)
            Si.outDURATA.WriteXml(writer)
            Si.outSOL.WriteXml(writer)

            ' These are the water pipes of the system's DistribuzioneIdronica. The wrapper is
            ' written even when the list has no pipes.
            writer.WriteStartElement("Tubazioni_ACQUA")

            ' For each clTubazione, this writes its identifiers, then Lunghezza, Diametro_est,
            ' Disposizione_2013 and Tipo through Str, then its OUT block, all inside one
            ' TuboACQUA. The same layout appears again for SI_W, for SI_C and for the four
            ' standalone water lists at the end, so a change to the fields has to be copied into
            ' each of them.
            For Each t As clTubazione In Si.DistribuzioneIdronica.Tubazioni

                writer.WriteStartElement("TuboACQUA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione_2013", t.GUID_Ramificazione_2013)
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Diametro_est", Str(t.Diametro_est))
                writer.WriteElementString("Disposizione_2013", Str(t.Disposizione_2013))
                writer.WriteElementString("Tipo", Str(t.Tipo))

                ' The pipe's OUT block goes after its scalar fields and inside TuboACQUA, because
                ' the closing call comes only after it.
                t.OUT.WriteXml(writer)

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

            ' Air pipes of the DistribuzioneAeraulica use a different field set from water pipes.
            ' They write GUID_Ramificazione instead of GUID_Ramificazione_2013, and Tipologia, U,
            ' Appartenenza, Spessore and LambdaD instead of Diametro_est, Disposizione_2013 and
            ' Tipo.
            writer.WriteStartElement("Tubazioni_ARIA")

            For Each t As clTubazione_Aria In Si.DistribuzioneAeraulica.Tubazioni

                writer.WriteStartElement("TuboARIA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione", t.GUID_Ramificazione)

                writer.WriteElementString("Tipologia", Str(t.Tipologia))
                writer.WriteElementString("U", Str(t.U))
                writer.WriteElementString("Appartenenza", Str(t.Appartenenza))
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Spessore", Str(t.Spessore))
                writer.WriteElementString("LambdaD", Str(t.LambdaD))

                t.OUT.WriteXml(writer)

                writer.WriteEndElement()

            Next

            ' Closes Tubazioni_ARIA. The next call closes the SI_H, so these two must stay in this
            ' order.
            writer.WriteEndElement()

            writer.WriteEndElement()

        Next

        writer.WriteEndElement()

        ' Each SI_W has a single distribution, written as Tubazioni_ACQUA from Si.Distribuzione.
        ' No Tubazioni_ARIA element is written for these systems.
        writer.WriteStartElement("SistemiImpiantistici_W")
        For Each Si In SistemiImpiantistici_W


            writer.WriteStartElement("SI_W")

            ' SI_W writes Tipologia, GUID, Nome and Codice, without the Poli fields of SI_H.
            writer.WriteElementString("Tipologia", Str(Si.Tipologia))

            writer.WriteElementString("GUID", (Si.GUID))
            writer.WriteElementString("Nome", (Si.Nome))
            writer.WriteElementString("Codice", (Si.Codice))

            ' The SI_W result blocks are outETA, outERO, outDIS, outACC and outSOL. outERO and
            ' outDIS replace the outFI, outFABB, outDURATA and distribution blocks that SI_H
            ' writes.
            Si.outETA.WriteXml(writer)
            Si.outERO.WriteXml(writer)
            Si.outDIS.WriteXml(writer)
            Si.outACC.WriteXml(writer)
            Si.outSOL.WriteXml(writer)

            writer.WriteStartElement("Tubazioni_ACQUA")

            For Each t As clTubazione In Si.Distribuzione.Tubazioni

                writer.WriteStartElement("TuboACQUA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione_2013", t.GUID_Ramificazione_2013)
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Diametro_est", Str(t.Diametro_est))
                writer.WriteElementString("Disposizione_2013", Str(t.Disposizione_2013))
                writer.WriteElementString("Tipo", Str(t.Tipo))

                t.OUT.WriteXml(writer)

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()


            ' Closes SI_W. Its pipe wrapper was closed just above.
            writer.WriteEndElement()

        Next

        writer.WriteEndElement()


        ' The SI_C section has the same shape as SI_H, with both water and air pipe lists. It does
        ' not write Poli, TipoPoli or an outSOL block.
        writer.WriteStartElement("SistemiImpiantistici_C")
        For Each Si In SistemiImpiantistici_C


            writer.WriteStartElement("SI_C")

            writer.WriteElementString("Tipologia", Str(Si.Tipologia))

            writer.WriteElementString("GUID", (Si.GUID))
            writer.WriteElementString("Nome", (Si.Nome))
            writer.WriteElementString("Codice", (Si.Codice))

            ' The SI_C blocks run in this order. It differs from SI_H, and anything that depends
            ' on child order has to follow this sequence.
            Si.outETA.WriteXml(writer)
            Si.outFI.WriteXml(writer)
            Si.outDURATA.WriteXml(writer)
            Si.outFABB.WriteXml(writer)
            Si.outDISDir.WriteXml(writer)
            Si.outDISAria.WriteXml(writer)
            Si.outDISIdro.WriteXml(writer)
            Si.outACC.WriteXml(writer)

            writer.WriteStartElement("Tubazioni_ACQUA")

            For Each t As clTubazione In Si.DistribuzioneIdronica.Tubazioni

                writer.WriteStartElement("TuboACQUA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione_2013", t.GUID_Ramificazione_2013)
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Diametro_est", Str(t.Diametro_est))
                writer.WriteElementString("Disposizione_2013", Str(t.Disposizione_2013))
                writer.WriteElementString("Tipo", Str(t.Tipo))

                t.OUT.WriteXml(writer)

                writer.WriteEndElement()
            Next

            writer.WriteEndElement()

            writer.WriteStartElement("Tubazioni_ARIA")

            For Each t As clTubazione_Aria In Si.DistribuzioneAeraulica.Tubazioni

                writer.WriteStartElement("TuboARIA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione", t.GUID_Ramificazione)

                writer.WriteElementString("Tipologia", Str(t.Tipologia))
                writer.WriteElementString("U", Str(t.U))
                writer.WriteElementString("Appartenenza", Str(t.Appartenenza))
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Spessore", Str(t.Spessore))
                writer.WriteElementString("LambdaD", Str(t.LambdaD))

                t.OUT.WriteXml(writer)

                writer.WriteEndElement()
            Next

            writer.WriteEndElement()

            ' Closes SI_C. The Tubazioni_ARIA wrapper was closed just before it.
            writer.WriteEndElement()


        Next

        writer.WriteEndElement()

        ' Each ZonaRiscaldata holds, in order: Id and Descrizione, the three branch lists, the
        ' zone-level result blocks, the two PerOgni wrappers, and finally its Locale elements.
        writer.WriteStartElement("ZoneRiscaldate")

        For Each ZR In ZoneRiscaldate

            writer.WriteStartElement("ZonaRiscaldata")

            ' Id is numeric and goes through Str, so it gets a leading space when it is
            ' non-negative. Descrizione is written as it is.
            writer.WriteElementString("Id", Str(ZR.Id))
            writer.WriteElementString("Descrizione", ZR.Descrizione)

            writer.WriteStartElement("Ramificazioni_H")

            ' Only the branches that Get_Ramificazioni_H_Attive returns for the value of
            ' StatoIMPIANTO_H are written. Other branches of the zone do not appear in the file.
            ' The wrapper is still written when none are returned.
            For Each Ramx As cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H)

                writer.WriteStartElement("Ramificazione_H")

                writer.WriteElementString("Nome", Ramx.Nome)
                writer.WriteElementString("GUID", Ramx.GUID)
                writer.WriteElementString("GUID_SI", Ramx.GUID_SI)
                ' For _H and _C branches, Eta is taken from Eta_rg. For _W branches it is taken
                ' from eta_W_er, although the element name is the same.
                writer.WriteElementString("Eta", Str(Ramx.Eta_rg))

                ' The _H branches write seven blocks, starting with outREG. The _C branches below
                ' write five blocks, with no outREG and no outCT_2013.
                Ramx.outREG.WriteXml(writer)
                Ramx.outEMI.WriteXml(writer)
                Ramx.outDISCarichi_2013.WriteXml(writer)
                Ramx.outCT_2013.WriteXml(writer)
                Ramx.outFABB_EFF_H_2013.WriteXml(writer)
                Ramx.outDISIdro_DETT_2013.WriteXml(writer)
                Ramx.outDISAria_2013.WriteXml(writer)

                writer.WriteEndElement()
            Next

            writer.WriteEndElement()

            writer.WriteStartElement("Ramificazioni_W")

            ' This uses the same filtering, with Get_Ramificazioni_W_Attive and StatoIMPIANTO_W.
            ' Each _W branch writes only outERO_2013 after its four fields.
            For Each Ramx As cl_Ramificazione_W In ZR.Get_Ramificazioni_W_Attive(StatoIMPIANTO_W)

                writer.WriteStartElement("Ramificazione_W")

                writer.WriteElementString("Nome", Ramx.Nome)
                writer.WriteElementString("GUID", Ramx.GUID)
                writer.WriteElementString("GUID_SI", Ramx.GUID_SI)
                writer.WriteElementString("Eta", Str(Ramx.eta_W_er))

                Ramx.outERO_2013.WriteXml(writer)

                writer.WriteEndElement()
            Next

            writer.WriteEndElement()

            writer.WriteStartElement("Ramificazioni_C")

            ' This filters by StatoIMPIANTO_C through Get_Ramificazioni_C_Attive. Each element is
            ' named Ramificazione_C.
            For Each Ramx As cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)

                writer.WriteStartElement("Ramificazione_C")

                writer.WriteElementString("Nome", Ramx.Nome)
                writer.WriteElementString("GUID", Ramx.GUID)
                writer.WriteElementString("GUID_SI", Ramx.GUID_SI)
                writer.WriteElementString("Eta", Str(Ramx.Eta_rg))

                Ramx.outEMI.WriteXml(writer)
                Ramx.outDISCarichi_2013.WriteXml(writer)
                Ramx.outFABB_EFF_C_2013.WriteXml(writer)
                Ramx.outDISIdro_DETT_2013.WriteXml(writer)
                Ramx.outDISAria_2013.WriteXml(writer)

                writer.WriteEndElement()
            Next

            writer.WriteEndElement()

            ' These zone-level blocks are written directly inside ZonaRiscaldata, after
            ' Ramificazioni_C has closed, with no wrapper of their own.
            ZR.outILL.WriteXml(writer)
            ZR.outTRA.WriteXml(writer)
            ZR.outDURATE_2013.WriteXml(writer)
            ZR.outSI_H_2013.WriteXml(writer)
            ZR.outSI_C_2013.WriteXml(writer)
            ZR.outFABB_IDEALE_H.WriteXml(writer)
            ZR.outFABB_IDEALE_C.WriteXml(writer)
            ZR.outFC.WriteXml(writer)
            ZR.outACC_W_2013.WriteXml(writer)
            ZR.outDISIdro_H_2013.WriteXml(writer)
            ZR.outDISIdro_C_2013.WriteXml(writer)
            ZR.outDISAria_H_2013.WriteXml(writer)
            ZR.outDISAria_C_2013.WriteXml(writer)
            ZR.outDIS_W_2013.WriteXml(writer)
            ZR.outDISAria_V_2013.WriteXml(writer)
            ZR.outEMI_H_2013.WriteXml(writer)
            ZR.outEMI_C_2013.WriteXml(writer)
            ZR.outETA_H_2013.WriteXml(writer)
            ZR.outSOL.WriteXml(writer)
            ZR.outRECUPERO_W.WriteXml(writer)

            'per ZR SCRIVO anche l'OUT suddiviso per ogni SI_H_C

            writer.WriteStartElement("PerOgni_SI_H")

            ' Each entry of coll_OUT_PerOgni_SI_H_2013 writes itself inside the PerOgni_SI_H
            ' wrapper. The wrapper is written even when the collection has no entries.
            For Each out_p_oggni_SI_H In ZR.coll_OUT_PerOgni_SI_H_2013

                out_p_oggni_SI_H.WriteXml(writer)

            Next

            writer.WriteEndElement()


            writer.WriteStartElement("PerOgni_SI_C")

            ' This works the same way for coll_OUT_PerOgni_SI_C_2013 inside PerOgni_SI_C.
            For Each out_p_oggni_SI_C In ZR.coll_OUT_PerOgni_SI_C_2013

                out_p_oggni_SI_C.WriteXml(writer)

            Next

            writer.WriteEndElement()

            ' Rooms go straight into ZonaRiscaldata, one Locale element each, with no wrapper. The
            ' room's Descrizione is written under the name "Nome".
            For Each loc As Edificio.clLocale_11300 In ZR.collLocali

                writer.WriteStartElement("Locale")
                writer.WriteElementString("Id", Str(loc.Id))
                writer.WriteElementString("Nome", loc.Descrizione)
                loc.outILL.WriteXml(writer)
                writer.WriteEndElement()

            Next

            ' Closes the ZonaRiscaldata opened at the top of the loop. All the wrappers inside it
            ' were closed earlier.
            writer.WriteEndElement()


        Next

        writer.WriteEndElement()


        writer.WriteStartElement("Accumuli")

        ' Each Accumulo is linked to systems through GUID_SI_H, GUID_SI_W and GUID_SI_C, all
        ' written as they are. Servizio is numeric and goes through Str.
        For Each Ac As cl_Accumulo In Accumuli

            writer.WriteStartElement("Accumulo")

            writer.WriteElementString("Nome", Ac.Nome)
            writer.WriteElementString("GUID", Ac.GUID)

            writer.WriteElementString("GUID_SI_H", Ac.GUID_SI_H)
            writer.WriteElementString("GUID_SI_W", Ac.GUID_SI_W)
            writer.WriteElementString("GUID_SI_C", Ac.GUID_SI_C)

            writer.WriteElementString("Servizio", Str(Ac.Servizio))

            ' outTETA is written before the three per-service blocks outH, outW and outC.
            Ac.outTETA.WriteXml(writer)

            Ac.outH.WriteXml(writer)
            Ac.outW.WriteXml(writer)
            Ac.outC.WriteXml(writer)

            writer.WriteEndElement()

        Next

        writer.WriteEndElement()


        writer.WriteStartElement("SolariTermici")

        ' Each SolareTermico writes its name, its GUID, the two boolServo flags through Str, and
        ' its two linked system GUIDs. Then come its outH and outW blocks.
        For Each SolTerm As cl_SolareTermico In SolariTermici


            writer.WriteStartElement("SolareTermico")

            writer.WriteElementString("Nome", SolTerm.Nome)
            writer.WriteElementString("GUID", SolTerm.GUID)
            writer.WriteElementString("boolServoH", Str(SolTerm.boolServoH))
            writer.WriteElementString("boolServoW", Str(SolTerm.boolServoW))
            writer.WriteElementString("GUID_SI_H", SolTerm.GUID_SI_H)
            writer.WriteElementString("GUID_SI_W", SolTerm.GUID_SI_W)


            SolTerm.outH.WriteXml(writer)
            SolTerm.outW.WriteXml(writer)

            writer.WriteEndElement()

        Next

        writer.WriteEndElement()


        writer.WriteStartElement("SolariFotovoltaici")


        ' For each SolareFotovoltaico, the name is written under the element "n" instead of
        ' "Nome". CT does the same further down.
        For Each SolFoto As cl_SolareFotovoltaico In SolariFotovoltaici


            writer.WriteStartElement("SolareFotovoltaico")

            writer.WriteElementString("n", SolFoto.Nome)
            writer.WriteElementString("GUID", SolFoto.GUID)
            ' This member is named out, not OUT or outH like the members in the other sections.
            SolFoto.out.WriteXml(writer)


            writer.WriteEndElement()

        Next

        writer.WriteEndElement()


        ' UTA is the only collection so far that is checked with IsNothing. When it is Nothing, no
        ' UTA element is written at all, whereas the earlier sections always write their wrapper.
        If IsNothing(UTA) = False Then


            writer.WriteStartElement("UTA")

            For Each u As cl_UTA In UTA


                ' Each SingolaUTA writes its links to the SI_H and SI_C systems, the two fan flags
                ' through Str, and then OUT_H and OUT_C.
                writer.WriteStartElement("SingolaUTA")

                writer.WriteElementString("Nome", u.Nome)
                writer.WriteElementString("GUID", u.GUID)

                writer.WriteElementString("Servizio", Str(u.Servizio))
                writer.WriteElementString("GUID_SI_H", (u.GUID_SI_H))
                writer.WriteElementString("GUID_SI_C", (u.GUID_SI_C))
                writer.WriteElementString("boolVentilatoreMandata", Str(u.boolVentilatoreMandata))
                writer.WriteElementString("boolVentilatoreRipresa", Str(u.boolVentilatoreRipresa))

                u.OUT_H.WriteXml(writer)
                u.OUT_C.WriteXml(writer)

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

        End If

        writer.WriteStartElement("CentraliTermiche")

        ' This wrapper has no IsNothing check. Each CT writes its GUID links, Servizio and its
        ' name under "n". Then it writes four result blocks, then its generator lists directly
        ' inside CT with no wrapper.
        For Each CT As cl_CentraleTermica In CentraliTermiche


            writer.WriteStartElement("CT")

            writer.WriteElementString("GUID", CT.GUID)
            writer.WriteElementString("GUID_SI_H", CT.GUID_SI_H)
            writer.WriteElementString("GUID_SI_W", CT.GUID_SI_W)
            writer.WriteElementString("GUID_SI_C", CT.GUID_SI_C)
            writer.WriteElementString("GUID_UTA", CT.GUID_UTA) 'GUID_UTA prima non veniva salvato!!
            writer.WriteElementString("Servizio", Str(CT.Servizio))

            writer.WriteElementString("n", CT.Nome)

            ' outHW_SenzaPriorita is written before the separate outH, outW and outC blocks.
            CT.outHW_SenzaPriorita.WriteXml(writer)
            CT.outH.WriteXml(writer)
            CT.outW.WriteXml(writer)
            CT.outC.WriteXml(writer)

            ' Each of the three generator lists is skipped when it is Nothing, so a CT can have
            ' any mix of gen_DB, gen_XML and gen_CALCOLO children, or none of them.
            If IsNothing(CT.generatori_DB) = False Then

                For Each gen As clGeneratore_DB In CT.generatori_DB

                    writer.WriteStartElement("gen_DB")

                    ' ID and Categoria are numeric and go through Str. GUID_XML and NomeGeneratore
                    ' are written as they are.
                    writer.WriteElementString("ID", Str(gen.ID))
                    writer.WriteElementString("Categoria", Str(gen.Categoria))
                    writer.WriteElementString("GUID_XML", (gen.GUID_XML))

                    writer.WriteElementString("NomeGeneratore", gen.NomeGeneratore)

                    writer.WriteEndElement()

                Next


            End If

            If IsNothing(CT.generatori_XML) = False Then

                For Each gen As clGeneratoreBase_XML In CT.generatori_XML

                    writer.WriteStartElement("gen_XML")

                    writer.WriteElementString("GUID_XML", (gen.GUID_XML))
                    writer.WriteElementString("GUID_appartenenza", (gen.GUID_appartenenza))
                    ' ID_Cened and IDGruppo_Cened are passed without Str. Categoria is written
                    ' with a lowercase element name, "categoria", unlike the Categoria written for
                    ' gen_DB.
                    writer.WriteElementString("ID_Cened", gen.ID_Cened)
                    writer.WriteElementString("IDGruppo_Cened", gen.IDGruppo_Cened)

                    writer.WriteElementString("categoria", Str(gen.categoria))
                    writer.WriteElementString("Servizio", Str(gen.Servizio))

                    writer.WriteElementString("Combustibile", (gen.Combustibile))

                    writer.WriteEndElement()

                Next


            End If

            If IsNothing(CT.generatori_CALCOLO) = False Then

                For Each gen As clGeneratore_Calcolo_2013 In CT.generatori_CALCOLO

                    ' The gen_CALCOLO wrapper is opened here and closed after gen.WriteXml
                    ' returns. The generator writes its content inside it, so it must close only
                    ' the elements it opens itself.
                    writer.WriteStartElement("gen_CALCOLO")
                    gen.WriteXml(writer)

                    writer.WriteEndElement()

                Next
            End If

            writer.WriteEndElement()

        Next

        writer.WriteEndElement()

        ' The element name has no accent, while the collection name UnitàImmobiliari does.
        writer.WriteStartElement("UnitaImmobiliari")

        For Each u As Edificio.UnitàImmobiliare In UnitàImmobiliari

            writer.WriteStartElement("UI")

            writer.WriteElementString("GUID", u.GUID)
            writer.WriteElementString("Nome", u.Nome)

            ' Each UI writes 18 blocks in three groups: outPhv, outCG and out_UnitaCalcolo. Each
            ' group runs in H, W, C, L, V, T order.
            u.outPhv_H_2013.WriteXml(writer)
            u.outPhv_W_2013.WriteXml(writer)
            u.outPhv_C_2013.WriteXml(writer)
            u.outPhv_L_2013.WriteXml(writer)
            u.outPhv_V_2013.WriteXml(writer)
            u.outPhv_T_2013.WriteXml(writer)

            u.outCG_H_2013.WriteXml(writer)
            u.outCG_W_2013.WriteXml(writer)
            u.outCG_C_2013.WriteXml(writer)
            u.outCG_L_2013.WriteXml(writer)
            u.outCG_V_2013.WriteXml(writer)
            u.outCG_T_2013.WriteXml(writer)

            u.out_UnitaCalcoloH_2013.WriteXml(writer)
            u.out_UnitaCalcoloW_2013.WriteXml(writer)
            u.out_UnitaCalcoloC_2013.WriteXml(writer)
            u.out_UnitaCalcoloL_2013.WriteXml(writer)
            u.out_UnitaCalcoloV_2013.WriteXml(writer)
            u.out_UnitaCalcoloT_2013.WriteXml(writer)

            writer.WriteEndElement()

        Next

        writer.WriteEndElement()

        ' The centralized calculation units are written directly under Risultati, after
        ' UnitaImmobiliari has closed and with no wrapper. These six calls are not guarded by
        ' IsNothing.
        UnitaCalcoloH_CENTRALIZZATA.WriteXml(writer)
        UnitaCalcoloW_CENTRALIZZATA.WriteXml(writer)
        UnitaCalcoloC_CENTRALIZZATA.WriteXml(writer)
        UnitaCalcoloL_CENTRALIZZATA.WriteXml(writer)
        UnitaCalcoloV_CENTRALIZZATA.WriteXml(writer)
        UnitaCalcoloT_CENTRALIZZATA.WriteXml(writer)

        ' Each standalone pipe list below is written only when it is not Nothing. Its wrapper name
        ' is the only thing that tells it apart from the per-system lists, because the items reuse
        ' the names TuboACQUA and TuboARIA.
        If IsNothing(Tubazioni_ACQUA_Terziario_H) = False Then

            writer.WriteStartElement("Tubazioni_ACQUA_Terziario_H")

            For Each t As clTubazione In Tubazioni_ACQUA_Terziario_H

                writer.WriteStartElement("TuboACQUA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione_2013", t.GUID_Ramificazione_2013)
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Diametro_est", Str(t.Diametro_est))
                writer.WriteElementString("Disposizione_2013", Str(t.Disposizione_2013))
                writer.WriteElementString("Tipo", Str(t.Tipo))

                t.OUT.WriteXml(writer)

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

        End If

        If IsNothing(Tubazioni_ACQUA_Terziario_C) = False Then

            writer.WriteStartElement("Tubazioni_ACQUA_Terziario_C")

            For Each t As clTubazione In Tubazioni_ACQUA_Terziario_C

                writer.WriteStartElement("TuboACQUA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione_2013", t.GUID_Ramificazione_2013)
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Diametro_est", Str(t.Diametro_est))
                writer.WriteElementString("Disposizione_2013", Str(t.Disposizione_2013))
                writer.WriteElementString("Tipo", Str(t.Tipo))

                t.OUT.WriteXml(writer)

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

        End If


        If IsNothing(Tubazioni_ACQUA_Utenza_Secondario_H) = False Then

            writer.WriteStartElement("Tubazioni_ACQUA_Utenza_Secondario_H")

            For Each t As clTubazione In Tubazioni_ACQUA_Utenza_Secondario_H

                writer.WriteStartElement("TuboACQUA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione_2013", t.GUID_Ramificazione_2013)
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Diametro_est", Str(t.Diametro_est))
                writer.WriteElementString("Disposizione_2013", Str(t.Disposizione_2013))
                writer.WriteElementString("Tipo", Str(t.Tipo))

                t.OUT.WriteXml(writer)

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

        End If

        If IsNothing(Tubazioni_ACQUA_Utenza_Secondario_W) = False Then

            writer.WriteStartElement("Tubazioni_ACQUA_Utenza_Secondario_W")

            For Each t As clTubazione In Tubazioni_ACQUA_Utenza_Secondario_W

                writer.WriteStartElement("TuboACQUA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione_2013", t.GUID_Ramificazione_2013)
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Diametro_est", Str(t.Diametro_est))
                writer.WriteElementString("Disposizione_2013", Str(t.Disposizione_2013))
                writer.WriteElementString("Tipo", Str(t.Tipo))

                t.OUT.WriteXml(writer)

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

        End If

        If IsNothing(Tubazioni_ACQUA_Utenza_Secondario_C) = False Then

            writer.WriteStartElement("Tubazioni_ACQUA_Utenza_Secondario_C")

            For Each t As clTubazione In Tubazioni_ACQUA_Utenza_Secondario_C

                writer.WriteStartElement("TuboACQUA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione_2013", t.GUID_Ramificazione_2013)
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Diametro_est", Str(t.Diametro_est))
                writer.WriteElementString("Disposizione_2013", Str(t.Disposizione_2013))
                writer.WriteElementString("Tipo", Str(t.Tipo))

                t.OUT.WriteXml(writer)

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

        End If

        ' There are standalone air lists only for Utenza_Secondario_H and _C. Their items use the
        ' same field set as the per-system Tubazioni_ARIA.
        If IsNothing(Tubazioni_ARIA_Utenza_Secondario_H) = False Then

            writer.WriteStartElement("Tubazioni_ARIA_Utenza_Secondario_H")

            For Each t As clTubazione_Aria In Tubazioni_ARIA_Utenza_Secondario_H

                writer.WriteStartElement("TuboARIA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione", t.GUID_Ramificazione)

                writer.WriteElementString("Tipologia", Str(t.Tipologia))
                writer.WriteElementString("U", Str(t.U))
                writer.WriteElementString("Appartenenza", Str(t.Appartenenza))
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Spessore", Str(t.Spessore))
                writer.WriteElementString("LambdaD", Str(t.LambdaD))

                t.OUT.WriteXml(writer)

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

        End If

        If IsNothing(Tubazioni_ARIA_Utenza_Secondario_C) = False Then

            writer.WriteStartElement("Tubazioni_ARIA_Utenza_Secondario_C")

            For Each t As clTubazione_Aria In Tubazioni_ARIA_Utenza_Secondario_C

                writer.WriteStartElement("TuboARIA")

                writer.WriteElementString("GUID", t.GUID)
                writer.WriteElementString("Descrizione", t.Descrizione)

                writer.WriteElementString("GUID_appartenenza", t.GUID_appartenenza)
                writer.WriteElementString("GUID_Ramificazione", t.GUID_Ramificazione)

                writer.WriteElementString("Tipologia", Str(t.Tipologia))
                writer.WriteElementString("U", Str(t.U))
                writer.WriteElementString("Appartenenza", Str(t.Appartenenza))
                writer.WriteElementString("Lunghezza", Str(t.Lunghezza))
                writer.WriteElementString("Spessore", Str(t.Spessore))
                writer.WriteElementString("LambdaD", Str(t.LambdaD))

                t.OUT.WriteXml(writer)

                writer.WriteEndElement()

            Next

            writer.WriteEndElement()

        End If

        ' Closes Risultati. This closes the root only if every element opened above has already
        ' been closed by its own end call.
        writer.WriteEndElement()

    End Sub



End Class
