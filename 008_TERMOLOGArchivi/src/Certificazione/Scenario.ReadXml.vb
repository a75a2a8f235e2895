' Restores a Scenario from XML by walking its child elements in one fixed order with a
' forward-only XmlReader. It fills descriptive fields, a list of Sostituzione objects, paired
' figures suffixed 1 and 2 with their differences, per-fuel energy, consumption and cost values,
' economic and tax-deduction evaluations, and two savings dictionaries. Many elements are
' optional: the code checks reader.Name and reads an element only when it is the next node,
' otherwise leaving the property unchanged or setting a default. Some elements open a group whose
' other members are then read in sequence without checks. Nested objects are read by their own
' ReadXml after this method steps into their wrapper element.
Imports TERMOLOG.Computi.Riscaldamento
Imports TERMOLOG.Archivi.Certificazione
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Archivi.Impianti
Imports TERMOLOG.Archivi.Combustibili
Imports TERMOLOG.Computi.Riqualificazione.GruppoTermico
Imports TERMOLOG.Computi.Riscaldamento.Elaborazioni

Namespace Certificazione

    Partial Public Class Scenario
        Implements IXmlSerializable


        ''' <summary>
        ''' Reads strictly in document order: each ReadElementString consumes one text-only element
        ''' and leaves the reader on the node after its end tag, so the next check sees the next
        ''' element. The reader must arrive positioned on the Descrizione element. Each name check
        ''' compares the current node's name, so it matches only when the reader sits on the element
        ''' itself and not on whitespace between elements. Because the order is fixed, an element
        ''' written in a different position is not found by its check and is read as nothing.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' Any exception raised below, such as a name mismatch in ReadElementString or a
            ' duplicate dictionary key, does not end the method. Execution continues with the next
            ' statement, and the statement that failed leaves its target property at its previous
            ' value.
            On Error Resume Next


            ' The list is replaced rather than cleared, so reading into an existing Scenario never
            ' appends to substitutions loaded earlier. If no Sostituzione element follows, the
            ' scenario ends up with an empty list, not Nothing.
            Me.Sostituzioni = New System.Collections.Generic.List(Of Sostituzione)

            ' Descrizione is required as the first child. The named overload checks the element
            ' name and returns its text content.
            Me.Descrizione = reader.ReadElementString("Descrizione")
            ' Optional flag pattern: if the element is present, its text is converted implicitly
            ' to the property's type; for a Boolean, "True" or "1" gives True. If the element is
            ' absent, the property is reset to False, so a flag from an earlier load does not
            ' carry over.
            If reader.Name = "SuperBonus" Then
                Me.CalcolatoInSuperBonus = reader.ReadElementString
            Else
                Me.CalcolatoInSuperBonus = False
            End If


            ' Same present-or-default rule as SuperBonus. The default is applied here, so a
            ' document that lacks the element always yields False.
            If reader.Name = "Aperto" Then
                Me.Aperto = reader.ReadElementString
            Else
                Me.Aperto = False
            End If


            ' The short tag names dyn, va, gva and esp map to Dinamico, Variante, GUIDVariante and
            ' Espanso. The names are case-sensitive XML names and must match the stored documents
            ' exactly.
            If reader.Name = "dyn" Then
                Me.Dinamico = reader.ReadElementString("dyn")
            Else
                Me.Dinamico = False
            End If

            ' When va is absent, Variante becomes False even if GUIDVariante is read from a
            ' following gva element. The two values are set independently.
            If reader.Name = "va" Then
                Me.Variante = reader.ReadElementString("va")
            Else
                Me.Variante = False
            End If

            ' GUIDVariante is reset to an empty string when gva is missing, unlike GUID below,
            ' which has no fallback.
            If reader.Name = "gva" Then
                Me.GUIDVariante = reader.ReadElementString
            Else
                Me.GUIDVariante = ""
            End If


            ' There is no Else branch, so a document without GUID leaves whatever GUID the object
            ' already had, for example one assigned when it was constructed.
            If reader.Name = "GUID" Then
                Me.GUID = reader.ReadElementString("GUID")

            End If

            'espanso
            If reader.Name = "esp" Then
                Me.Espanso = reader.ReadElementString
            Else
                ' Espanso falls back to 0 when esp is absent. When present, its text is converted
                ' implicitly to the property's type.
                Me.Espanso = 0
            End If


            ' Note and Combustibile are required and must follow in this exact order after the
            ' optional flags. If either is missing, the mismatch error is skipped and the property
            ' keeps its prior value.
            Me.Note = reader.ReadElementString("Note")
            Me.Combustibile = reader.ReadElementString("Combustibile")


            ' TempoAmmortamento and Costo have no defaults. If absent, they keep their current
            ' values.
            If reader.Name = "TempoAmmortamento" Then
                Me.TempoAmmortamento = reader.ReadElementString("TempoAmmortamento")
            End If


            If reader.Name = "Costo" Then
                ' Val parses the leading number with '.' as the decimal separator and stops at the
                ' first character it cannot use. For example, "1500.75" gives 1500.75, "1500,75"
                ' gives 1500, and "" gives 0. This keeps numeric reads independent of the
                ' machine's culture settings.
                Me.Costo = Val(reader.ReadElementString("Costo"))
            End If

            ' Zero or more consecutive Sostituzione wrappers are read. The loop stops at the first
            ' node with a different name, so every substitution must be contiguous.
            While reader.Name = "Sostituzione"
                ' Steps past the wrapper's start tag, so Sostituzione.ReadXml begins on the
                ' wrapper's first child, just as this method begins inside its own element.
                reader.ReadStartElement("Sostituzione")
                Dim rist As New Sostituzione

                ' The nested reader must consume exactly the wrapper's children and stop on its
                ' end tag. Otherwise ReadEndElement below fails and the positions of everything
                ' after it shift.
                rist.ReadXml(reader)

                Me.Sostituzioni.Add(rist)

                ' Consumes </Sostituzione> so the loop condition sees the next sibling.
                reader.ReadEndElement()

            End While

            ' W1 marks the paired comparison group. Once it is present, W2 through CostoDif, Q1
            ' through Targa2, and the other required names are read in sequence without further
            ' checks, so the writer must emit the whole group in this order.
            If reader.Name = "W1" Then
                Me.W1 = Val(reader.ReadElementString("W1"))
                Me.W2 = Val(reader.ReadElementString("W2"))
                Me.WDif = Val(reader.ReadElementString("WDif"))
                Me.FEN1 = Val(reader.ReadElementString("FEN1"))
                Me.FEN2 = Val(reader.ReadElementString("FEN2"))
                Me.FENDif = Val(reader.ReadElementString("FENDif"))
                Me.EPI1 = Val(reader.ReadElementString("EPI1"))
                Me.EPI2 = Val(reader.ReadElementString("EPI2"))
                Me.EPIDif = Val(reader.ReadElementString("EPIDif"))
                ' The stored names Etag1 and Etag2 differ in case from the properties EtaG1 and
                ' EtaG2. XML names are case-sensitive, so the tag spelling must be kept as
                ' written.
                Me.EtaG1 = Val(reader.ReadElementString("Etag1"))
                Me.EtaG2 = Val(reader.ReadElementString("Etag2"))

                ' Optional members inside the group are checked individually. They are consumed
                ' when present so that the reader reaches EtaGLim1, the next required element.
                If reader.Name = "Etap1" Then
                    Val(reader.ReadElementString("Etap1"))

                End If
                If reader.Name = "Etap2" Then
                    Val(reader.ReadElementString("Etap2"))
                End If

                Me.EtaGLim1 = Val(reader.ReadElementString("EtaGLim1"))
                Me.EtaGLim2 = Val(reader.ReadElementString("EtaGLim2"))
                Me.EtaPLim1 = Val(reader.ReadElementString("EtaPLim1"))
                Me.EtaPLim2 = Val(reader.ReadElementString("EtaPLim2"))
                Me.Costo1 = Val(reader.ReadElementString("Costo1"))
                Me.Costo2 = Val(reader.ReadElementString("Costo2"))
                Me.CostoDif = Val(reader.ReadElementString("CostoDif"))
                Me.Consumo1 = Val(reader.ReadElementString("Consumo1"))
                Me.Consumo2 = Val(reader.ReadElementString("Consumo2"))
                Me.ConsumoDif = Val(reader.ReadElementString("ConsumoDif"))

                If reader.Name = "CostoCombustibile1" Then
                    Val(reader.ReadElementString("CostoCombustibile1"))
                End If

                If reader.Name = "CostoCombustibile2" Then
                    Val(reader.ReadElementString("CostoCombustibile2"))
                End If

                If reader.Name = "Um1" Then
                    reader.ReadElementString("Um1")
                End If
                If reader.Name = "Um2" Then
                    reader.ReadElementString("Um2")
                End If
                If reader.Name = "PotereCalorifico1" Then
                    Val(reader.ReadElementString("PotereCalorifico1"))
                End If
                If reader.Name = "PotereCalorifico2" Then
                    Val(reader.ReadElementString("PotereCalorifico2"))
                End If

                ' Q, Qt and their difference form another required run. Targa1 and Targa2 follow
                ' as raw strings, not passed through Val, because they are assigned as text.
                Me.Q1 = Val(reader.ReadElementString("Q1"))
                Me.Q2 = Val(reader.ReadElementString("Q2"))
                Me.QDif = Val(reader.ReadElementString("QDif"))

                Me.Qt1 = Val(reader.ReadElementString("Qt1"))
                Me.Qt2 = Val(reader.ReadElementString("Qt2"))
                Me.QtDif = Val(reader.ReadElementString("QtDif"))
                Me.Targa1 = reader.ReadElementString("Targa1")
                Me.Targa2 = reader.ReadElementString("Targa2")

                ' Omega1 opens a nested optional subgroup. If it is present, Omega2 through
                ' ScenarioScelto are all required in this order.
                If reader.Name = "Omega1" Then
                    Me.Omega1 = Val(reader.ReadElementString("Omega1"))
                    Me.Omega2 = Val(reader.ReadElementString("Omega2"))
                    Me.EpTot1 = Val(reader.ReadElementString("EpTot1"))
                    Me.EpTot2 = Val(reader.ReadElementString("EpTot2"))
                    Me.EpiInvolucro1 = Val(reader.ReadElementString("EpiInvolucro1"))
                    Me.EpiInvolucro2 = Val(reader.ReadElementString("EpiInvolucro2"))
                    Me.EpACS1 = Val(reader.ReadElementString("EpACS1"))
                    Me.EpACS2 = Val(reader.ReadElementString("EpACS2"))
                    Me.CO2_1 = Val(reader.ReadElementString("CO2_1"))
                    Me.CO2_2 = Val(reader.ReadElementString("CO2_2"))
                    ' The stored element ScenarioScelto fills ScenarioScelto192_IncludiAPE90. Its
                    ' text is converted implicitly, as with the other flags.
                    Me.ScenarioScelto192_IncludiAPE90 = reader.ReadElementString("ScenarioScelto")
                Else
                    ' When the Omega subgroup is missing, the flag is reset to False. The EpTot,
                    ' EpACS, CO2 and related values in that subgroup, by contrast, keep their
                    ' prior values.
                    Me.ScenarioScelto192_IncludiAPE90 = False
                End If

                ' From here to the end of the W1 group, each element is independent and optional,
                ' so any subset may appear as long as the relative order is kept.
                If reader.Name = "TempoAmmortamento_numerico" Then
                    Me.TempoAmmortamento_numerico = Val(reader.ReadElementString("TempoAmmortamento_numerico"))
                End If

                If reader.Name = "ClasseGLOBALE1" Then
                    Me.ClasseGLOBALE1 = reader.ReadElementString("ClasseGLOBALE1")
                End If

                If reader.Name = "ClasseGLOBALE2" Then
                    Me.ClasseGLOBALE2 = reader.ReadElementString("ClasseGLOBALE2")
                End If

                If reader.Name = "ClasseCert1" Then
                    ' The unnamed overload reads whatever element is current. That is safe here
                    ' only because the If has just confirmed the name ClasseCert1.
                    Me.ClasseCertificatoStatoDiFatto = reader.ReadElementString()
                End If
                If reader.Name = "ClasseCert2" Then
                    Me.ClasseCertificatoStatoDiPost = reader.ReadElementString

                End If

                If reader.Name = "Qw_i1" Then
                    Val(reader.ReadElementString("Qw_i1"))
                End If

                If reader.Name = "Qw_i2" Then
                    Val(reader.ReadElementString("Qw_i2"))
                End If
                If reader.Name = "Qw_ii1" Then
                    Val(reader.ReadElementString("Qw_ii1"))
                End If
                If reader.Name = "Qw_ii2" Then
                    Val(reader.ReadElementString("Qw_ii2"))
                End If

                If reader.Name = "QP_HWnetto1" Then
                    ' The stored name QP_HWnetto1 fills QP_HW1, and QP_HWnetto2 fills QP_HW2.
                    ' Renaming either the tag or the property breaks this mapping.
                    Me.QP_HW1 = Val(reader.ReadElementString("QP_HWnetto1"))
                End If

                If reader.Name = "QP_HWnetto2" Then
                    Me.QP_HW2 = Val(reader.ReadElementString("QP_HWnetto2"))
                End If

                If reader.Name = "QP_HWlordo1" Then
                    Val(reader.ReadElementString("QP_HWlordo1"))
                End If
                If reader.Name = "QP_HWlordo2" Then
                    Val(reader.ReadElementString("QP_HWlordo2"))
                End If

                If reader.Name = "QP_HWi1" Then
                    Val(reader.ReadElementString("QP_HWi1"))
                End If

                If reader.Name = "QP_HWi2" Then
                    Val(reader.ReadElementString("QP_HWi2"))
                End If
                If reader.Name = "Qhw1" Then
                    ' Qhw, Qw and EtaGw are optional pairs for the two states, each read only when
                    ' its tag is next.
                    Me.Qhw1 = Val(reader.ReadElementString("Qhw1"))
                End If
                If reader.Name = "Qhw2" Then
                    Me.Qhw2 = Val(reader.ReadElementString("Qhw2"))
                End If
                If reader.Name = "Qw1" Then
                    Me.Qw1 = Val(reader.ReadElementString("Qw1"))
                End If
                If reader.Name = "Qw2" Then
                    Me.Qw2 = Val(reader.ReadElementString("Qw2"))
                End If
                If reader.Name = "EtaGw1" Then
                    Me.EtaGw1 = Val(reader.ReadElementString("EtaGw1"))
                End If
                If reader.Name = "EtaGw2" Then
                    Me.EtaGw2 = Val(reader.ReadElementString("EtaGw2"))
                End If
            End If

            ' These checks lie outside the W1 group, so they run even when the comparison group
            ' was absent.
            If reader.Name = "ConsumoElettrico1" Then
                Val(reader.ReadElementString("ConsumoElettrico1"))
            End If

            If reader.Name = "ConsumoElettrico2" Then
                Val(reader.ReadElementString("ConsumoElettrico2"))
            End If

            If reader.Name = "ConsumoFossile1" Then
                Val(reader.ReadElementString("ConsumoFossile1"))
            End If
            If reader.Name = "ConsumoFossile2" Then
                Val(reader.ReadElementString("ConsumoFossile2"))
            End If


            If reader.Name = "Qp_nren1" Then
                Val(reader.ReadElementString("Qp_nren1"))
            End If

            If reader.Name = "Qp_nren2" Then
                Val(reader.ReadElementString("Qp_nren2"))
            End If

            If reader.Name = "Qp_Gas1" Then
                ' Primary energy by fuel for state 1. The run covers eleven carriers (Gas,
                ' Gasolio, GPL, OlioComb, Biomassa, Tele, Teleraffrescamento, Carbone, Rifiuti,
                ' BiomassaLiquida and EnergiaElettrica), each optional and each read only in this
                ' order.
                Me.Qp_Gas1 = Val(reader.ReadElementString("Qp_Gas1"))
            End If

            If reader.Name = "Qp_Gasolio1" Then
                Me.Qp_Gasolio1 = Val(reader.ReadElementString("Qp_Gasolio1"))
            End If

            If reader.Name = "Qp_GPL1" Then
                Me.Qp_GPL1 = Val(reader.ReadElementString("Qp_GPL1"))
            End If

            If reader.Name = "Qp_OlioComb1" Then
                Me.Qp_OlioComb1 = Val(reader.ReadElementString("Qp_OlioComb1"))
            End If

            If reader.Name = "Qp_Biomassa1" Then
                ' The stored name Biomassa maps to the BiomassaSolida properties. This holds for
                ' the Qp, Consumo and Costo runs alike.
                Me.Qp_BiomassaSolida1 = Val(reader.ReadElementString("Qp_Biomassa1"))
            End If

            If reader.Name = "Qp_Tele1" Then
                ' The stored name Tele maps to the Teleriscaldamento properties. The same
                ' shortening applies in the Consumo, Costo and pTassoCosto names.
                Me.Qp_Teleriscaldamento1 = Val(reader.ReadElementString("Qp_Tele1"))
            End If

            If reader.Name = "Qp_Teleraffrescamento1" Then
                Me.Qp_Teleraffrescamento1 = Val(reader.ReadElementString("Qp_Teleraffrescamento1"))
            End If

            If reader.Name = "Qp_Carbone1" Then
                Me.Qp_Carbone1 = Val(reader.ReadElementString("Qp_Carbone1"))
            End If

            If reader.Name = "Qp_Rifiuti1" Then
                Me.Qp_Rifiuti1 = Val(reader.ReadElementString("Qp_Rifiuti1"))
            End If

            If reader.Name = "Qp_BiomassaLiquida1" Then
                Me.Qp_BiomassaLiquida1 = Val(reader.ReadElementString("Qp_BiomassaLiquida1"))
            End If

            If reader.Name = "Qp_EnergiaElettrica1" Then
                Me.Qp_EnergiaElettrica1 = Val(reader.ReadElementString("Qp_EnergiaElettrica1"))
            End If

            ' The same eleven-carrier run is repeated for state 2, in the same carrier order as
            ' state 1.
            If reader.Name = "Qp_Gas2" Then
                Me.Qp_Gas2 = Val(reader.ReadElementString("Qp_Gas2"))
            End If

            If reader.Name = "Qp_Gasolio2" Then
                Me.Qp_Gasolio2 = Val(reader.ReadElementString("Qp_Gasolio2"))
            End If

            If reader.Name = "Qp_GPL2" Then
                Me.Qp_GPL2 = Val(reader.ReadElementString("Qp_GPL2"))
            End If

            If reader.Name = "Qp_OlioComb2" Then
                Me.Qp_OlioComb2 = Val(reader.ReadElementString("Qp_OlioComb2"))
            End If

            If reader.Name = "Qp_Biomassa2" Then
                Me.Qp_BiomassaSolida2 = Val(reader.ReadElementString("Qp_Biomassa2"))
            End If

            If reader.Name = "Qp_Tele2" Then
                Me.Qp_Teleriscaldamento2 = Val(reader.ReadElementString("Qp_Tele2"))
            End If

            If reader.Name = "Qp_Teleraffrescamento2" Then
                Me.Qp_Teleraffrescamento2 = Val(reader.ReadElementString("Qp_Teleraffrescamento2"))
            End If

            If reader.Name = "Qp_Carbone2" Then
                Me.Qp_Carbone2 = Val(reader.ReadElementString("Qp_Carbone2"))
            End If

            If reader.Name = "Qp_Rifiuti2" Then
                Me.Qp_Rifiuti2 = Val(reader.ReadElementString("Qp_Rifiuti2"))
            End If

            If reader.Name = "Qp_BiomassaLiquida2" Then
                Me.Qp_BiomassaLiquida2 = Val(reader.ReadElementString("Qp_BiomassaLiquida2"))
            End If

            If reader.Name = "Qp_EnergiaElettrica2" Then
                Me.Qp_EnergiaElettrica2 = Val(reader.ReadElementString("Qp_EnergiaElettrica2"))
            End If

            ' Consumption by fuel follows the same pattern: state 1, then state 2, then the _Dif
            ' differences, each in the same eleven-carrier order.
            If reader.Name = "Consumo_Gas1" Then
                Me.Consumo_Gas1 = Val(reader.ReadElementString("Consumo_Gas1"))
            End If

            If reader.Name = "Consumo_Gasolio1" Then
                Me.Consumo_Gasolio1 = Val(reader.ReadElementString("Consumo_Gasolio1"))
            End If

            If reader.Name = "Consumo_GPL1" Then
                Me.Consumo_GPL1 = Val(reader.ReadElementString("Consumo_GPL1"))
            End If

            If reader.Name = "Consumo_OlioComb1" Then
                Me.Consumo_OlioComb1 = Val(reader.ReadElementString("Consumo_OlioComb1"))
            End If

            If reader.Name = "Consumo_Biomassa1" Then
                Me.Consumo_BiomassaSolida1 = Val(reader.ReadElementString("Consumo_Biomassa1"))
            End If

            If reader.Name = "Consumo_Tele1" Then
                Me.Consumo_Teleriscaldamento1 = Val(reader.ReadElementString("Consumo_Tele1"))
            End If

            If reader.Name = "Consumo_Teleraffrescamento1" Then
                Me.Consumo_Teleraffrescamento1 = Val(reader.ReadElementString("Consumo_Teleraffrescamento1"))
            End If

            If reader.Name = "Consumo_Carbone1" Then
                Me.Consumo_Carbone1 = Val(reader.ReadElementString("Consumo_Carbone1"))
            End If

            If reader.Name = "Consumo_Rifiuti1" Then
                Me.Consumo_Rifiuti1 = Val(reader.ReadElementString("Consumo_Rifiuti1"))
            End If

            If reader.Name = "Consumo_BiomassaLiquida1" Then
                Me.Consumo_BiomassaLiquida1 = Val(reader.ReadElementString("Consumo_BiomassaLiquida1"))
            End If

            If reader.Name = "Consumo_EnergiaElettrica1" Then
                Me.Consumo_EnergiaElettrica1 = Val(reader.ReadElementString("Consumo_EnergiaElettrica1"))
            End If

            If reader.Name = "Consumo_Gas2" Then
                Me.Consumo_Gas2 = Val(reader.ReadElementString("Consumo_Gas2"))
            End If

            If reader.Name = "Consumo_Gasolio2" Then
                Me.Consumo_Gasolio2 = Val(reader.ReadElementString("Consumo_Gasolio2"))
            End If

            If reader.Name = "Consumo_GPL2" Then
                Me.Consumo_GPL2 = Val(reader.ReadElementString("Consumo_GPL2"))
            End If

            If reader.Name = "Consumo_OlioComb2" Then
                Me.Consumo_OlioComb2 = Val(reader.ReadElementString("Consumo_OlioComb2"))
            End If

            If reader.Name = "Consumo_Biomassa2" Then
                Me.Consumo_BiomassaSolida2 = Val(reader.ReadElementString("Consumo_Biomassa2"))
            End If

            If reader.Name = "Consumo_Tele2" Then
                Me.Consumo_Teleriscaldamento2 = Val(reader.ReadElementString("Consumo_Tele2"))
            End If

            If reader.Name = "Consumo_Teleraffrescamento2" Then
                Me.Consumo_Teleraffrescamento2 = Val(reader.ReadElementString("Consumo_Teleraffrescamento2"))
            End If

            If reader.Name = "Consumo_Carbone2" Then
                Me.Consumo_Carbone2 = Val(reader.ReadElementString("Consumo_Carbone2"))
            End If

            If reader.Name = "Consumo_Rifiuti2" Then
                Me.Consumo_Rifiuti2 = Val(reader.ReadElementString("Consumo_Rifiuti2"))
            End If

            If reader.Name = "Consumo_BiomassaLiquida2" Then
                Me.Consumo_BiomassaLiquida2 = Val(reader.ReadElementString("Consumo_BiomassaLiquida2"))
            End If

            If reader.Name = "Consumo_EnergiaElettrica2" Then
                Me.Consumo_EnergiaElettrica2 = Val(reader.ReadElementString("Consumo_EnergiaElettrica2"))
            End If

            ' The difference values are read from the file as stored, not recomputed from the
            ' state 1 and state 2 consumption values read above.
            If reader.Name = "Consumo_Gas_Dif" Then
                Me.Consumo_Gas_Dif = Val(reader.ReadElementString("Consumo_Gas_Dif"))
            End If

            If reader.Name = "Consumo_Gasolio_Dif" Then
                Me.Consumo_Gasolio_Dif = Val(reader.ReadElementString("Consumo_Gasolio_Dif"))
            End If

            If reader.Name = "Consumo_GPL_Dif" Then
                Me.Consumo_GPL_Dif = Val(reader.ReadElementString("Consumo_GPL_Dif"))
            End If

            If reader.Name = "Consumo_OlioComb_Dif" Then
                Me.Consumo_OlioComb_Dif = Val(reader.ReadElementString("Consumo_OlioComb_Dif"))
            End If

            If reader.Name = "Consumo_Biomassa_Dif" Then
                Me.Consumo_BiomassaSolida_Dif = Val(reader.ReadElementString("Consumo_Biomassa_Dif"))
            End If

            If reader.Name = "Consumo_Tele_Dif" Then
                Me.Consumo_Teleriscaldamento_Dif = Val(reader.ReadElementString("Consumo_Tele_Dif"))
            End If

            If reader.Name = "Consumo_Teleraffrescamento_Dif" Then
                Me.Consumo_Teleraffrescamento_Dif = Val(reader.ReadElementString("Consumo_Teleraffrescamento_Dif"))
            End If

            If reader.Name = "Consumo_Carbone_Dif" Then
                Me.Consumo_Carbone_Dif = Val(reader.ReadElementString("Consumo_Carbone_Dif"))
            End If

            If reader.Name = "Consumo_Rifiuti_Dif" Then
                Me.Consumo_Rifiuti_Dif = Val(reader.ReadElementString("Consumo_Rifiuti_Dif"))
            End If

            If reader.Name = "Consumo_BiomassaLiquida_Dif" Then
                Me.Consumo_BiomassaLiquida_Dif = Val(reader.ReadElementString("Consumo_BiomassaLiquida_Dif"))
            End If

            If reader.Name = "Consumo_EnergiaElettrica_Dif" Then
                Me.Consumo_EnergiaElettrica_Dif = Val(reader.ReadElementString("Consumo_EnergiaElettrica_Dif"))
            End If

            ' Cost by fuel follows the identical layout: state 1, state 2, then _Dif, all
            ' optional.
            If reader.Name = "Costo_Gas1" Then
                Me.Costo_Gas1 = Val(reader.ReadElementString("Costo_Gas1"))
            End If

            If reader.Name = "Costo_Gasolio1" Then
                Me.Costo_Gasolio1 = Val(reader.ReadElementString("Costo_Gasolio1"))
            End If

            If reader.Name = "Costo_GPL1" Then
                Me.Costo_GPL1 = Val(reader.ReadElementString("Costo_GPL1"))
            End If

            If reader.Name = "Costo_OlioComb1" Then
                Me.Costo_OlioComb1 = Val(reader.ReadElementString("Costo_OlioComb1"))
            End If

            If reader.Name = "Costo_Biomassa1" Then
                Me.Costo_BiomassaSolida1 = Val(reader.ReadElementString("Costo_Biomassa1"))
            End If

            If reader.Name = "Costo_Tele1" Then
                Me.Costo_Teleriscaldamento1 = Val(reader.ReadElementString("Costo_Tele1"))
            End If

            If reader.Name = "Costo_Teleraffrescamento1" Then
                Me.Costo_Teleraffrescamento1 = Val(reader.ReadElementString("Costo_Teleraffrescamento1"))
            End If

            If reader.Name = "Costo_Carbone1" Then
                Me.Costo_Carbone1 = Val(reader.ReadElementString("Costo_Carbone1"))
            End If

            If reader.Name = "Costo_Rifiuti1" Then
                Me.Costo_Rifiuti1 = Val(reader.ReadElementString("Costo_Rifiuti1"))
            End If

            If reader.Name = "Costo_BiomassaLiquida1" Then
                Me.Costo_BiomassaLiquida1 = Val(reader.ReadElementString("Costo_BiomassaLiquida1"))
            End If

            If reader.Name = "Costo_EnergiaElettrica1" Then
                Me.Costo_EnergiaElettrica1 = Val(reader.ReadElementString("Costo_EnergiaElettrica1"))
            End If

            If reader.Name = "Costo_Gas2" Then
                Me.Costo_Gas2 = Val(reader.ReadElementString("Costo_Gas2"))
            End If

            If reader.Name = "Costo_Gasolio2" Then
                Me.Costo_Gasolio2 = Val(reader.ReadElementString("Costo_Gasolio2"))
            End If

            If reader.Name = "Costo_GPL2" Then
                Me.Costo_GPL2 = Val(reader.ReadElementString("Costo_GPL2"))
            End If

            If reader.Name = "Costo_OlioComb2" Then
                Me.Costo_OlioComb2 = Val(reader.ReadElementString("Costo_OlioComb2"))
            End If

            If reader.Name = "Costo_Biomassa2" Then
                Me.Costo_BiomassaSolida2 = Val(reader.ReadElementString("Costo_Biomassa2"))
            End If

            If reader.Name = "Costo_Tele2" Then
                Me.Costo_Teleriscaldamento2 = Val(reader.ReadElementString("Costo_Tele2"))
            End If

            If reader.Name = "Costo_Teleraffrescamento2" Then
                Me.Costo_Teleraffrescamento2 = Val(reader.ReadElementString("Costo_Teleraffrescamento2"))
            End If

            If reader.Name = "Costo_Carbone2" Then
                Me.Costo_Carbone2 = Val(reader.ReadElementString("Costo_Carbone2"))
            End If

            If reader.Name = "Costo_Rifiuti2" Then
                Me.Costo_Rifiuti2 = Val(reader.ReadElementString("Costo_Rifiuti2"))
            End If

            If reader.Name = "Costo_BiomassaLiquida2" Then
                Me.Costo_BiomassaLiquida2 = Val(reader.ReadElementString("Costo_BiomassaLiquida2"))
            End If

            If reader.Name = "Costo_EnergiaElettrica2" Then
                Me.Costo_EnergiaElettrica2 = Val(reader.ReadElementString("Costo_EnergiaElettrica2"))
            End If


            If reader.Name = "Costo_Gas_Dif" Then
                Me.Costo_Gas_Dif = Val(reader.ReadElementString("Costo_Gas_Dif"))
            End If

            If reader.Name = "Costo_Gasolio_Dif" Then
                Me.Costo_Gasolio_Dif = Val(reader.ReadElementString("Costo_Gasolio_Dif"))
            End If

            If reader.Name = "Costo_GPL_Dif" Then
                Me.Costo_GPL_Dif = Val(reader.ReadElementString("Costo_GPL_Dif"))
            End If

            If reader.Name = "Costo_OlioComb_Dif" Then
                Me.Costo_OlioComb_Dif = Val(reader.ReadElementString("Costo_OlioComb_Dif"))
            End If

            If reader.Name = "Costo_Biomassa_Dif" Then
                Me.Costo_BiomassaSolida_Dif = Val(reader.ReadElementString("Costo_Biomassa_Dif"))
            End If

            If reader.Name = "Costo_Tele_Dif" Then
                Me.Costo_Teleriscaldamento_Dif = Val(reader.ReadElementString("Costo_Tele_Dif"))
            End If

            If reader.Name = "Costo_Teleraffrescamento_Dif" Then
                Me.Costo_Teleraffrescamento_Dif = Val(reader.ReadElementString("Costo_Teleraffrescamento_Dif"))
            End If

            If reader.Name = "Costo_Carbone_Dif" Then
                Me.Costo_Carbone_Dif = Val(reader.ReadElementString("Costo_Carbone_Dif"))
            End If

            If reader.Name = "Costo_Rifiuti_Dif" Then
                Me.Costo_Rifiuti_Dif = Val(reader.ReadElementString("Costo_Rifiuti_Dif"))
            End If

            If reader.Name = "Costo_BiomassaLiquida_Dif" Then
                Me.Costo_BiomassaLiquida_Dif = Val(reader.ReadElementString("Costo_BiomassaLiquida_Dif"))
            End If

            If reader.Name = "Costo_EnergiaElettrica_Dif" Then
                Me.Costo_EnergiaElettrica_Dif = Val(reader.ReadElementString("Costo_EnergiaElettrica_Dif"))
            End If

            ' Fuel categories are kept as text, so no Val conversion is applied.
            If reader.Name = "CategoriaCombustibile1" Then
                Me.CategoriaCombustibile1 = reader.ReadElementString("CategoriaCombustibile1")
            End If

            If reader.Name = "CategoriaCombustibile2" Then
                Me.CategoriaCombustibile2 = reader.ReadElementString("CategoriaCombustibile2")
            End If

            If reader.Name = "CostoElettrico1" Then
                Val(reader.ReadElementString("CostoElettrico1"))
            End If

            If reader.Name = "CostoElettrico2" Then
                Val(reader.ReadElementString("CostoElettrico2"))
            End If

            If reader.Name = "CostoFossile1" Then
                Val(reader.ReadElementString("CostoFossile1"))
            End If

            If reader.Name = "CostoFossile2" Then
                Val(reader.ReadElementString("CostoFossile2"))
            End If

            If reader.Name = "EpTotTORINO1" Then
                ' EpTotTORINO1 and EpTotTORINO2 are optional and independent of the Omega
                ' subgroup's EpTot1 and EpTot2.
                Me.EpTotTORINO1 = Val(reader.ReadElementString("EpTotTORINO1"))
            End If

            If reader.Name = "EpTotTORINO2" Then
                Me.EpTotTORINO2 = Val(reader.ReadElementString("EpTotTORINO2"))
            End If

            If reader.Name = "QrH1" Then
                Val(reader.ReadElementString("QrH1"))
            End If

            If reader.Name = "QrH2" Then
                Val(reader.ReadElementString("QrH2"))
            End If

            If reader.Name = "QrW1" Then
                Val(reader.ReadElementString("QrW1"))
            End If

            If reader.Name = "QrW2" Then
                Val(reader.ReadElementString("QrW2"))
            End If

            If reader.Name = "QrHW1" Then
                Val(reader.ReadElementString("QrHW1"))
            End If

            If reader.Name = "QrHW2" Then
                Val(reader.ReadElementString("QrHW2"))
            End If

            ' The economic-parameter block is entered when either its first optional element or
            ' its first required one is next. This lets documents that start directly at
            ' pTassoCosto_Biomassa still be read.
            If reader.Name = "pDetrazioneFiscale_Importo1" OrElse reader.Name = "pTassoCosto_Biomassa" Then
                If reader.Name = "pDetrazioneFiscale_Importo1" Then
                    Val(reader.ReadElementString("pDetrazioneFiscale_Importo1"))
                End If

                If reader.Name = "pDetrazioneFiscale_Importo2" Then
                    Val(reader.ReadElementString("pDetrazioneFiscale_Importo2"))
                End If
                If reader.Name = "pDetrazioneFiscale_Importo3" Then
                    Val(reader.ReadElementString("pDetrazioneFiscale_Importo3"))
                End If


                If reader.Name = "pDurataDetrazione_Importo1" Then
                    Val(reader.ReadElementString("pDurataDetrazione_Importo1"))
                End If
                If reader.Name = "pDurataDetrazione_Importo2" Then
                    Val(reader.ReadElementString("pDurataDetrazione_Importo2"))
                End If
                If reader.Name = "pDurataDetrazione_Importo3" Then
                    Val(reader.ReadElementString("pDurataDetrazione_Importo3"))
                End If

                If reader.Name = "pSpesaStraordinariaSostenuta" Then
                    Val(reader.ReadElementString("pSpesaStraordinariaSostenuta"))
                End If

                If reader.Name = "pAnnoInterventoStraordinaria" Then
                    Val(reader.ReadElementString("pAnnoInterventoStraordinaria"))
                End If

                ' Seven rate elements are required once the block is entered, in this exact order.
                ' The stored names Biomassa and Tele map to TassoCosto_BiomassaSolida and
                ' TassoCosto_Teleriscaldamento.
                Me.TassoCosto_BiomassaSolida = Val(reader.ReadElementString("pTassoCosto_Biomassa"))
                Me.TassoCosto_EnergiaElettrica = Val(reader.ReadElementString("pTassoCosto_EnergiaElettrica"))
                Me.TassoCosto_GAS = Val(reader.ReadElementString("pTassoCosto_GAS"))
                Me.TassoCosto_Gasolio = Val(reader.ReadElementString("pTassoCosto_Gasolio"))
                Me.TassoCosto_GPL = Val(reader.ReadElementString("pTassoCosto_GPL"))
                Me.TassoCosto_OlioComb = Val(reader.ReadElementString("pTassoCosto_OlioComb"))
                Me.TassoCosto_Teleriscaldamento = Val(reader.ReadElementString("pTassoCosto_Tele"))

                ' The rates for Teleraffrescamento, Carbone, Rifiuti and BiomassaLiquida are
                ' optional. When absent, they keep their previous values.
                If reader.Name = "pTassoCosto_Teleraffrescamento" Then
                    Me.TassoCosto_Teleraffrescamento = Val(reader.ReadElementString("pTassoCosto_Teleraffrescamento"))
                End If

                If reader.Name = "pTassoCosto_Carbone" Then
                    Me.TassoCosto_Carbone = Val(reader.ReadElementString("pTassoCosto_Carbone"))
                End If

                If reader.Name = "pTassoCosto_Rifiuti" Then
                    Me.TassoCosto_Rifiuti = Val(reader.ReadElementString("pTassoCosto_Rifiuti"))
                End If

                If reader.Name = "pTassoCosto_BiomassaLiquida" Then
                    Me.TassoCosto_BiomassaLiquida = Val(reader.ReadElementString("pTassoCosto_BiomassaLiquida"))
                End If


                If reader.Name = "pCalcolaVAN" Then
                    reader.ReadElementString("pCalcolaVAN")
                End If


                ' TipoDiIntervento is converted implicitly from the element text to the property's
                ' type.
                If reader.Name = "TipoDiIntervento" Then
                    Me.TipoDiIntervento = reader.ReadElementString("TipoDiIntervento")
                Else
                    ' This default applies only inside the block. When the whole block is absent,
                    ' TipoDiIntervento is not touched.
                    Me.TipoDiIntervento = E_TIPO_REN.NONASSEGNATO
                End If

            End If

            If reader.Name = "RistrutturazioneImportante" Then
                ' Stored as RistrutturazioneImportante and assigned to
                ' RistrutturazioneImportante90 through implicit conversion.
                Me.RistrutturazioneImportante90 = reader.ReadElementString()
            End If

            ' EpglNRen values for the two states are optional and independent of each other.
            If reader.Name = "EpglNRen1" Then
                Me.EpglNRen1 = Val(reader.ReadElementString("EpglNRen1"))
            End If
            If reader.Name = "EpglNRen2" Then
                Me.EpglNRen2 = Val(reader.ReadElementString("EpglNRen2"))
            End If


            ' QC1 opens a group of 36 required elements: six values (Q, Qt, EPI, EPIinvolucro,
            ' ETAG, ETAGLIM) for each of C1, C2, V1, V2, L1 and L2, in that order.
            If reader.Name = "QC1" Then
                Me.QC1 = Val(reader.ReadElementString("QC1"))
                Me.QtC1 = Val(reader.ReadElementString("QtC1"))
                Me.EPIC1 = Val(reader.ReadElementString("EPIC1"))
                Me.EPIinvolucroC1 = Val(reader.ReadElementString("EPIinvolucroC1"))
                Me.ETAGC1 = Val(reader.ReadElementString("ETAGC1"))
                Me.ETAGCLIM1 = Val(reader.ReadElementString("ETAGCLIM1"))

                Me.QC2 = Val(reader.ReadElementString("QC2"))
                Me.QtC2 = Val(reader.ReadElementString("QtC2"))
                Me.EPIC2 = Val(reader.ReadElementString("EPIC2"))
                Me.EPIinvolucroC2 = Val(reader.ReadElementString("EPIinvolucroC2"))
                Me.ETAGC2 = Val(reader.ReadElementString("ETAGC2"))
                Me.ETAGCLIM2 = Val(reader.ReadElementString("ETAGCLIM2"))

                Me.QV1 = Val(reader.ReadElementString("QV1"))
                Me.QtV1 = Val(reader.ReadElementString("QtV1"))
                Me.EPIV1 = Val(reader.ReadElementString("EPIV1"))
                Me.EPIinvolucroV1 = Val(reader.ReadElementString("EPIinvolucroV1"))
                Me.ETAGV1 = Val(reader.ReadElementString("ETAGV1"))
                Me.ETAGVLIM1 = Val(reader.ReadElementString("ETAGVLIM1"))

                Me.QV2 = Val(reader.ReadElementString("QV2"))
                Me.QtV2 = Val(reader.ReadElementString("QtV2"))
                Me.EPIV2 = Val(reader.ReadElementString("EPIV2"))
                Me.EPIinvolucroV2 = Val(reader.ReadElementString("EPIinvolucroV2"))
                Me.ETAGV2 = Val(reader.ReadElementString("ETAGV2"))
                Me.ETAGVLIM2 = Val(reader.ReadElementString("ETAGVLIM2"))

                Me.QL1 = Val(reader.ReadElementString("QL1"))
                Me.QtL1 = Val(reader.ReadElementString("QtL1"))
                Me.EPIL1 = Val(reader.ReadElementString("EPIL1"))
                Me.EPIinvolucroL1 = Val(reader.ReadElementString("EPIinLolucroL1"))
                Me.ETAGL1 = Val(reader.ReadElementString("ETAGL1"))
                Me.ETAGLLIM1 = Val(reader.ReadElementString("ETAGLLIM1"))

                Me.QL2 = Val(reader.ReadElementString("QL2"))
                Me.QtL2 = Val(reader.ReadElementString("QtL2"))
                Me.EPIL2 = Val(reader.ReadElementString("EPIL2"))
                Me.EPIinvolucroL2 = Val(reader.ReadElementString("EPIinLolucroL2"))
                Me.ETAGL2 = Val(reader.ReadElementString("ETAGL2"))
                Me.ETAGLLIM2 = Val(reader.ReadElementString("ETAGLLIM2"))

            End If


            ' VAN opens the economic evaluation group. VAN and IP are numeric, TempoRitorno is
            ' text, then the ValutazioneEconomica wrapper and PrecalcolatoPerVAN follow, all
            ' required.
            If reader.Name = "VAN" Then
                Me.VAN = Val(reader.ReadElementString("VAN"))
                Me.IP = Val(reader.ReadElementString("IP"))
                Me.TempoRitorno = reader.ReadElementString("TempoRitorno")
                reader.ReadStartElement("ValutazioneEconomica")
                ' ValutazioneEconomica is not created here, so it must already exist on the object
                ' when ReadXml runs. Its own ReadXml reads the wrapper's children and leaves the
                ' end tag for the next line.
                Me.ValutazioneEconomica.ReadXml(reader)
                reader.ReadEndElement()

                ' PrecalcolatoPerVAN is assigned from the text through implicit conversion.
                Me.PrecalcolatoPerVAN = reader.ReadElementString("PrecalcolatoPerVAN")
            End If
            ' TempoRitornoSemplice can appear with or without the VAN group. Like
            ' ValutazioneEconomica, the target object must already exist.
            If reader.Name = "TempoRitornoSemplice" Then
                reader.ReadStartElement("TempoRitornoSemplice")
                Me.TempoRitornoSemplice.ReadXml(reader)
                reader.ReadEndElement()
            End If

            ' The Ecobonus wrapper fills ValutazioneEcobonus, which is also expected to exist
            ' beforehand.
            If reader.Name = "Ecobonus" Then
                reader.ReadStartElement("Ecobonus")
                Me.ValutazioneEcobonus.ReadXml(reader)
                reader.ReadEndElement()
                ' The four seasonal quality inputs just read are copied into ValutazioneDetrazioni
                ' so both evaluations start from the same values. Detrazioni is read later, so if
                ' its reader sets these fields, its values replace the copies.
                Me.ValutazioneDetrazioni.DatiInput.QualitàInverno1 = Me.ValutazioneEcobonus.DatiInput.QualitàInverno1
                Me.ValutazioneDetrazioni.DatiInput.QualitàInverno2 = Me.ValutazioneEcobonus.DatiInput.QualitàInverno2
                Me.ValutazioneDetrazioni.DatiInput.QualitàEstate1 = Me.ValutazioneEcobonus.DatiInput.QualitàEstate1
                Me.ValutazioneDetrazioni.DatiInput.QualitàEstate2 = Me.ValutazioneEcobonus.DatiInput.QualitàEstate2
            End If

            If reader.Name = "costoAggiuntivoScenario" Then
                ' costoAggiuntivoScenario and spesaMassima are optional numbers read with Val.
                ' When absent, they keep their current values.
                costoAggiuntivoScenario = Val(reader.ReadElementString("costoAggiuntivoScenario"))
            End If

            If reader.Name = "spesaMassima" Then
                spesaMassima = Val(reader.ReadElementString("spesaMassima"))
            End If


            If reader.Name = "salto2Classi" Then
                ' salto2Classi is read through the unnamed overload and implicit conversion,
                ' relying on the name check just above.
                salto2Classi = reader.ReadElementString()
            End If

            If reader.Name = "risparmioEP" Then
                risparmioEP = Val(reader.ReadElementString("risparmioEP"))
            End If

            ' A new dictionary is created on every call, so entries never accumulate across loads.
            ' With no risparmioEPUI elements, it stays empty.
            risparmioEPUI = New Generic.Dictionary(Of String, Double)
            Dim stringaks As String
            Dim valoredrio As Double
            ' Each risparmioEPUI wrapper holds one pair: guidUI as the key and rispUI as the
            ' value, for example guidUI "a" and rispUI "12.5" add the entry a to 12.5.
            While reader.Name = "risparmioEPUI"
                reader.ReadStartElement("risparmioEPUI")

                ' stringaks and valoredrio are declared outside the loop, so an entry missing
                ' guidUI or rispUI reuses the previous entry's key or value. For the first entry,
                ' a missing guidUI leaves the key as Nothing.
                If reader.Name = "guidUI" Then
                    stringaks = reader.ReadElementString("guidUI")
                End If

                If reader.Name = "rispUI" Then
                    valoredrio = Val(reader.ReadElementString("rispUI"))
                End If

                ' Add throws for a duplicate key, such as a reused key, or for a Nothing key.
                ' Because of On Error Resume Next, that entry is skipped and reading continues
                ' with ReadEndElement.
                risparmioEPUI.Add(stringaks, valoredrio)


                reader.ReadEndElement()
            End While

            ' Replaced on every call. Each key maps to an array of exactly six Single values.
            RisparmioSemplificato = New Generic.Dictionary(Of String, Single())
            If reader.Name = "RisparmioSemplificato" Then
                reader.ReadStartElement("RisparmioSemplificato")

                ' Each delta element carries all its data in attributes g and v1 through v6, not
                ' in child elements.
                While reader.Name = "delta"

                    Dim g As String
                    Dim v1 As Single
                    Dim v2 As Single
                    Dim v3 As Single
                    Dim v4 As Single
                    Dim v5 As Single
                    Dim v6 As Single

                    ' Attributes are read while the reader is still on the delta start tag.
                    ' ReadStartElement below moves past that tag, after which GetAttribute would
                    ' no longer see them.
                    g = reader.GetAttribute("g")
                    ' Val returns a Double that is narrowed to Single. For example, "0.25" gives
                    ' 0.25, and an attribute such as "12,5" gives 12.
                    v1 = Val(reader.GetAttribute("v1"))
                    v2 = Val(reader.GetAttribute("v2"))
                    v3 = Val(reader.GetAttribute("v3"))
                    v4 = Val(reader.GetAttribute("v4"))
                    v5 = Val(reader.GetAttribute("v5"))
                    v6 = Val(reader.GetAttribute("v6"))

                    ' A repeated g value makes Add throw. That delta is then not stored, but the
                    ' next statement still advances the reader past it.
                    RisparmioSemplificato.Add(g, New Single() {v1, v2, v3, v4, v5, v6})

                    ' For a self-closing delta, this single call consumes the whole element. For
                    ' delta with an explicit end tag, it leaves the reader on that end tag.
                    reader.ReadStartElement("delta")
                    ' The node type check is needed because an end tag also reports the name
                    ' delta. Without it, the explicit-end form would keep the loop on </delta> and
                    ' never advance.
                    If reader.Name = "delta" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()

                End While

                ' An empty RisparmioSemplificato written as a self-closing tag has no end tag.
                ' This check reads the closing tag only when the reader is actually on it.
                If reader.Name = "RisparmioSemplificato" Then
                    reader.ReadEndElement()
                End If

            End If

            ' Detrazioni is the last element handled. Its wrapper is entered and closed here,
            ' while the content is read by ValutazioneDetrazioni, which must already exist.
            If reader.Name = "Detrazioni" Then

                reader.ReadStartElement("Detrazioni")
                Me.ValutazioneDetrazioni.ReadXml(reader)

                reader.ReadEndElement()

            End If

        End Sub


    End Class
End Namespace
