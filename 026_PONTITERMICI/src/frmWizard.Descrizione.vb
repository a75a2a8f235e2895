' Builds the readable name and description of a thermal bridge from the choices made in the
' wizard. GeneraDescrizione follows the first checked archetype button in its ElseIf chain. It
' reads dimensions, flags and ids from the wizard step controls held in the fields at the end, and
' joins resource templates into one text. For each structure id it calls DescrizioneOpaca, and for
' each material id it calls DescrizioneMateriale; both look the id up in the global archives and
' return formatted text. All three methods run under On Error Resume Next, so a failing lookup or
' format leaves the text partial instead of raising, and the result goes to the description
' control only when the matching flag is set.
Imports RensaTra
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.clUtility
Imports TERMOLOG.Archivi

Partial Public Class frmWizard
    Inherits LogicalForm

#Region "Funzione che crea la descrizione della struttura"
    ''' <summary>
    ''' Returns a multi-line paragraph for the opaque structure at id in Globale.leOpache. It has a
    ''' heading with the type phrase and the structure name, a blank line, one bullet line per
    ''' listed layer, another blank line, and a closing line with total thickness and U. When
    ''' tipoStruttura is not empty, it replaces the phrase derived from TipoOpaca.
    ''' </summary>
    Public Function DescrizioneOpaca(id As Int32, Optional tipoStruttura As String = "") As String
        ' Any runtime error skips to the next statement, so the function returns whatever text was
        ' built so far instead of raising.
        On Error Resume Next
        ' Cerca il rappresentante della struttura
        Dim CurrentOpaco As New TERMOLOG.Archivi.Elementi.Opaca

        ' If the indexer throws, the assignment never happens and CurrentOpaco stays the instance
        ' created just above, so the text is built from that object's properties.
        CurrentOpaco = TERMOLOG.Archivi.Globale.leOpache(id)
        ' Crea una StringBuilder per il testo
        Dim str As New System.Text.StringBuilder
        ' Stays empty when TipoOpaca matches none of the six cases and no override is given, so
        ' the heading's type placeholder is filled with an empty string.
        Dim sTipo As String = ""
        Select Case CurrentOpaco.TipoOpaca
            Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.CASSONETTO
                sTipo = My.Resources.del_cassonetto
            Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.COPERTURA
                sTipo = My.Resources.della_copertura
            Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PARETE
                sTipo = My.Resources.della_parete
            Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
                sTipo = My.Resources.del_pavimento
            Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PORTA
                sTipo = My.Resources.della_porta
            Case TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.VETRO
                sTipo = My.Resources.dell_elemento_vetrato

        End Select
        ' The balcony branch of GeneraDescrizione uses this override to give the slab its own
        ' phrase, whatever its TipoOpaca is.
        If tipoStruttura <> "" Then sTipo = tipoStruttura
        ' Scrive il testo principale
        str.AppendLine(String.Format(My.Resources.La_stratigrafia_0_1_è_descritt, sTipo, CurrentOpaco.Nome))

        ' Scrive una riga vuota
        str.AppendLine()

        ' Scrive i materiali elencati
        For n As Int32 = 0 To CurrentOpaco.Materiali.Count - 1
            ' Scrive il numero del materiale e il nome o la descrizione
            If CurrentOpaco.Materiali(n).Tipo = 0 Then Continue For
            ' Layers with Tipo 0 are left out by the Continue above. Each remaining layer gets the
            ' bullet, its name, its thickness with N0 and its conductivity with N3. For example,
            ' Spessore 120.4 and Lambda 0.0354 print as 120 and 0.035, with separators set by the
            ' current culture.
            str.AppendLine(String.Format(My.Resources._0_1_spessore_2_mm_3_4_W_mK, "▪"c, CurrentOpaco.Materiali(n).Nome, CurrentOpaco.Materiali(n).Spessore.ToString("N0"), "λ"c, CurrentOpaco.Materiali(n).Lambda.ToString("N3")))

        Next

        str.AppendLine()

        ' Reuses the type phrase. Total thickness (N0) and U (N3) are read from the Opaca object
        ' itself, not summed from the layers printed above.
        str.AppendLine(String.Format(My.Resources.Lo_spessore_complessivo_0_è_di, sTipo, CurrentOpaco.Spessore.ToString("N0"), CurrentOpaco.U.ToString("N3")))

        Return str.ToString
    End Function


    ''' <summary>
    ''' Returns a one-line material description from Globale.iMateriali: the name in guillemets,
    ''' then conductivity and density Ro, both with N3. The two resource templates take the Greek
    ''' symbol as {0} and the value as {1}. The result has no line break, and GeneraDescrizione
    ''' places it inside its own sentence templates.
    ''' </summary>
    Public Function DescrizioneMateriale(id As Int32) As String
        On Error Resume Next
        ' Cerca il rappresentante della struttura
        Dim CurrentMateriale As New TERMOLOG.Archivi.Elementi.Materiale

        ' Fails the same way as DescrizioneOpaca: if the lookup throws, the newly created
        ' Materiale is used instead.
        CurrentMateriale = TERMOLOG.Archivi.Globale.iMateriali(id)

        ' Crea una StringBuilder per il testo
        Dim str As New System.Text.StringBuilder
        Dim sTipo As String = ""
        ' Scrive il testo principale
        str.Append(String.Format("«{0}», ", CurrentMateriale.Nome))
        str.Append(String.Format(My.Resources._con_conducibilità_termica_0_1, "λ"c, CurrentMateriale.Lambda.ToString("N3")))
        str.Append(String.Format(My.Resources._e_massa_volumica_di_0_1_kg_m, "ρ"c, CurrentMateriale.Ro.ToString("N3")))
        Return str.ToString

    End Function
#End Region

    ''' <summary>
    ''' Rebuilds both the short name (sst) and the description (str) for the selected archetype.
    ''' nominaPonte and nominaDescrizione each decide on their own whether a value is written to
    ''' ctrWizard_Descrizione1, so a caller can refresh one without overwriting the other. If no
    ''' button in the chain is checked, both values stay empty strings and are written as empty when
    ''' their flags are set.
    ''' </summary>
    Private Sub GeneraDescrizione(nominaPonte As Boolean, nominaDescrizione As Boolean)
        On Error Resume Next
        Dim str As String = ""
        Dim sst As String = ""
        ' Scratch id that is set just before each DescrizioneOpaca or DescrizioneMateriale call.
        ' Each call uses whatever id was assigned last, so assignment and call must stay paired.
        Dim idStruttura As Int32
        ' In base all'archetipo descrive il ponte termico
        If btnPareteConPilastro.Checked Then
            ' Column width and height fill {0} and {1} through their default ToString, so their
            ' text follows the property types and the current culture.
            str = String.Format(My.Resources.Ponte_termico_dovuto_alla_pres, ctrWizard_Pilastro1.LPilastro.ToString, ctrWizard_Pilastro1.HPilastro.ToString)
            str &= vbCrLf
            ' And does not short-circuit, so both flags are always read. When both are true the
            ' two-layer text is used, when only Isolato is true the single-layer text is used, and
            ' when Isolato is false nothing about insulation is written.
            If ctrWizard_Isolamento1.Isolato And ctrWizard_Isolamento1.IsolatoAltro Then
                str &= vbCrLf
                idStruttura = ctrWizard_Isolamento1.idIsolante1
                str &= String.Format(My.Resources.Il_pilastro_è_isolato_con_uno_, DescrizioneMateriale(idStruttura), ctrWizard_Isolamento1.sIsolante1.ToString)
                idStruttura = ctrWizard_Isolamento1.idIsolante2
                str &= vbCrLf
                str &= String.Format(My.Resources.Per_migliorare_l_isolamento_al, DescrizioneMateriale(idStruttura), ctrWizard_Isolamento1.sIsolante2.ToString)
                ' For fasciaturaIsolante2, 0 ends the sentence with a period and 1 or 2 appends
                ' the partial or complete wrapping phrase. Any other value appends nothing.
                Select Case ctrWizard_Isolamento1.fasciaturaIsolante2
                    Case 0
                        str &= ". "
                    Case 1
                        str &= My.Resources._disposto_a_fasciare_parzialme
                    Case 2
                        str &= My.Resources._disposto_a_fasciare_completam
                End Select
                str &= vbCrLf
            ElseIf ctrWizard_Isolamento1.Isolato And Not ctrWizard_Isolamento1.IsolatoAltro Then
                str &= vbCrLf
                ' The single-layer sentence is assembled from three resource pieces (opening, wrap
                ' kind chosen by fasciaturaIsolante1, and a tail with {0} and {1}) and is
                ' formatted only afterwards.
                str &= My.Resources.Il_pilastro_è_isolato_con
                Select Case ctrWizard_Isolamento1.fasciaturaIsolante1
                    Case 0
                        str &= My.Resources.uno_strato
                    Case 1
                        str &= My.Resources.una_fasciatura_parziale
                    Case 2
                        str &= My.Resources.una_fasciatura_completa
                End Select
                str &= My.Resources._di_0_dello_spessore_di_1_mm
                idStruttura = ctrWizard_Isolamento1.idIsolante1
                ' String.Format runs over the whole of str built so far, not only the appended
                ' pieces. {0} becomes the material description of idIsolante1 and {1} the layer
                ' thickness.
                str = String.Format(str, DescrizioneMateriale(idStruttura), ctrWizard_Isolamento1.sIsolante1.ToString)
                str &= vbCrLf
            End If
            ' The first structure from the structures step is described next, followed by the
            ' column's material.
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            str &= vbCrLf
            idStruttura = ctrWizard_Pilastro1.idPilastro
            str &= String.Format(My.Resources.Il_materiale_di_costruzione_de, DescrizioneMateriale(idStruttura))
            sst = My.Resources.Parete_pilastro
        ElseIf btnPareteDiversa.Checked Then
            ' Both structures Id1 and Id2 are described in order. This branch differs from the
            ' next only in its heading and name.
            str = My.Resources.PonteTermico12
            str &= vbCrLf
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            str &= vbCrLf
            idStruttura = ctrWizard_Strutture1.Id2
            str &= DescrizioneOpaca(idStruttura)
            str &= vbCrLf
            sst = My.Resources.parete12
        ElseIf btnAngoloDiverso.Checked Then
            ' Same layout as the previous branch, with the corner heading and name.
            str = My.Resources.PonteTermicoAngolo12
            str &= vbCrLf
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            str &= vbCrLf
            idStruttura = ctrWizard_Strutture1.Id2
            str &= DescrizioneOpaca(idStruttura)
            str &= vbCrLf
            sst = My.Resources.angolo12
        ElseIf btnAngoloSporgente.Checked Then
            ' The heading carries the column dimensions only when the column step reports a
            ' column. Otherwise a plain corner heading with no Format call is used.
            If ctrWizard_Pilastro1.Pilastro Then
                str = String.Format(My.Resources.Ponte_termico_dovuto_alla_pres0, ctrWizard_Pilastro1.LPilastro.ToString, ctrWizard_Pilastro1.HPilastro.ToString)
            Else
                str = My.Resources.Ponte_termico_dovuto_all_angol
            End If
            ' Same insulation logic as the wall-with-column branch. Here a double line break comes
            ' first, and no line break follows the two-layer text.
            If ctrWizard_Isolamento1.Isolato And ctrWizard_Isolamento1.IsolatoAltro Then
                str &= vbCrLf & vbCrLf
                idStruttura = ctrWizard_Isolamento1.idIsolante1
                str &= String.Format(My.Resources.Il_pilastro_è_isolato_con_uno_, DescrizioneMateriale(idStruttura), ctrWizard_Isolamento1.sIsolante1.ToString)
                str &= vbCrLf
                idStruttura = ctrWizard_Isolamento1.idIsolante2
                str &= String.Format(My.Resources.Per_migliorare_l_isolamento_al, DescrizioneMateriale(idStruttura), ctrWizard_Isolamento1.sIsolante2.ToString)
                Select Case ctrWizard_Isolamento1.fasciaturaIsolante2
                    Case 0
                        str &= ". "
                    Case 1
                        str &= My.Resources._disposto_a_fasciare_parzialme
                    Case 2
                        str &= My.Resources._disposto_a_fasciare_completam
                End Select
            ElseIf ctrWizard_Isolamento1.Isolato And Not ctrWizard_Isolamento1.IsolatoAltro Then
                str &= vbCrLf & vbCrLf
                idStruttura = ctrWizard_Isolamento1.idIsolante1
                str &= My.Resources.Il_pilastro_è_isolato_con
                Select Case ctrWizard_Isolamento1.fasciaturaIsolante1
                    Case 0
                        str &= My.Resources.uno_strato
                    Case 1
                        str &= My.Resources.una_fasciatura_parziale
                    Case 2
                        str &= My.Resources.una_fasciatura_completa
                End Select
                str &= My.Resources._di_0_dello_spessore_di_1_mm
                ' As in the wall-with-column branch, Format is applied to all of str, so the
                ' tail's {0} and {1} get the material description and thickness.
                str = String.Format(str, DescrizioneMateriale(idStruttura), ctrWizard_Isolamento1.sIsolante1.ToString)
            End If
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            ' The column material is described only when a column exists, which matches the
            ' heading choice above.
            If ctrWizard_Pilastro1.Pilastro Then
                str &= vbCrLf
                idStruttura = ctrWizard_Pilastro1.idPilastro
                str &= String.Format(My.Resources.Il_materiale_di_costruzione_de, DescrizioneMateriale(idStruttura))
            End If
            ' The name is picked by the AngoloRientrante flag of the angle step. It gets the
            ' column suffix when a column is present.
            If ctrWizard_Angolo1.AngoloRientrante Then
                sst = My.Resources.Angolo_sporgente
            Else
                sst = My.Resources.Angolo_rientrante
            End If
            If ctrWizard_Pilastro1.Pilastro Then sst &= My.Resources._con_pilastro
        ElseIf btnPareteInterna.Checked Then
            ' The heading is followed by the two structures Id1 and Id2.
            str = My.Resources.Ponte_termico_dovuto_alla_giun
            str &= vbCrLf
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            idStruttura = ctrWizard_Strutture1.Id2
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            str &= vbCrLf
            sst = My.Resources.Parete_pilastro
            sst = My.Resources.Parete_esterna_parete_interna
        ElseIf btnPareteConSolaio.Checked Then
            str = My.Resources.Ponte_termico_dovuto_alla_giun0
            str &= vbCrLf
            ' The beam text is optional. Its Larghezza and Altezza fill {0} and {1}, and its
            ' material comes from idMateriale of the beam step.
            If ctrWizard_Trave1.HaTrave Then
                str &= String.Format(My.Resources.È_presente_una_trave_di_dimens, ctrWizard_Trave1.Larghezza.ToString, ctrWizard_Trave1.Altezza.ToString)
                str &= vbCrLf
                idStruttura = ctrWizard_Trave1.idMateriale
                str &= String.Format(My.Resources.Il_materiale_di_costruzione_de0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            idStruttura = ctrWizard_Strutture1.Id2
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            sst = My.Resources.Parete_pavimento0
        ElseIf btnSolaioBalcone.Checked Then
            ' The text follows this order: the first structure, an optional beam, the balcony
            ' extent, the balcony slab, then the second structure Id2.
            str = My.Resources.Ponte_termico_dovuto_alla_giun1
            str &= vbCrLf
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            str &= vbCrLf
            ' In this branch the column step's Pilastro flag and LPilastro drive the beam
            ' sentence.
            If ctrWizard_Pilastro1.Pilastro Then
                str &= String.Format(My.Resources.È_presente_una_trave_di_largeh, ctrWizard_Pilastro1.LPilastro.ToString)
                str &= vbCrLf
                idStruttura = ctrWizard_Pilastro1.idPilastro
                str &= String.Format(My.Resources.Il_materiale_di_costruzione_de0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            ' {0} is the balcony length from the balcony step, and {1} is the height taken from
            ' the column step.
            str &= String.Format(My.Resources.Il_balcone_si_estende_per_0_cm, ctrWizard_Balcone1.Lbalcone.ToString, ctrWizard_Pilastro1.HPilastro.ToString)
            str &= vbCrLf
            idStruttura = ctrWizard_Balcone1.Id1
            str &= vbCrLf
            ' Passes del_balcone as tipoStruttura, so the slab's heading uses that phrase whatever
            ' its TipoOpaca is.
            str &= DescrizioneOpaca(idStruttura, My.Resources.del_balcone)
            idStruttura = ctrWizard_Strutture1.Id2
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            sst = My.Resources.Parete_pavimento_con_balcone
        ElseIf btnCompluvioDispluvio.Checked Then
            ' The sign of Angolo picks the variant: a positive value gives the displuvio heading
            ' and name, and zero or a negative value gives the compluvio ones.
            If ctrWizard_Angolo1.Angolo > 0 Then
                str = My.Resources.Ponte_termico_geometrico_forma
                sst = My.Resources.Displuvio_copertura
            Else
                str = My.Resources.Ponte_termico_geometrico_forma0
                sst = My.Resources.Compluvio_copertura
            End If
            ' The angle is appended with N1 and a degree sign, so 35.24 gives "35.2°" and -20
            ' gives "-20.0°".
            str &= My.Resources.L_angolo_formato_dalle_due_fal & ctrWizard_Angolo1.Angolo.ToString("N1") & "°"
            str &= vbCrLf
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            str &= vbCrLf
        ElseIf btnPareteSerramento.Checked Then
            ' Window branch, in this order: frame dimensions, frame position, frame material,
            ' optional sill, optional insulation, then wall structure Id1 and glazing IdVetro.
            str = My.Resources.Ponte_termico_formato_dal_cont
            str &= vbCrLf
            str &= String.Format(My.Resources.Il_telaio_del_serramento_ha_di, ctrWizard_Serramento1.LTelaio.ToString, ctrWizard_Serramento1.HTelaio.ToString)
            ' The position text is lowercased first because Replace is case-sensitive. Every
            ' "serramento" in it then becomes "serramento è", so the text reads as a clause inside
            ' the position template.
            Dim sPosizione As String = ctrWizard_Serramento1.PosizioneTelaioSerramento.ToLower
            sPosizione = sPosizione.Replace("serramento", "serramento è")
            str &= String.Format(My.Resources.Il_0_rispetto_alla_parete, sPosizione)
            str &= vbCrLf
            idStruttura = ctrWizard_Serramento1.IdMaterialeTelaio
            str &= String.Format(My.Resources.Il_materiale_del_telaio_del_se, DescrizioneMateriale(idStruttura))
            str &= vbCrLf
            If ctrWizard_Serramento1.Soglia Then
                ' The sill sentence is filled with SpessoreIsolamento, the same value the
                ' insulation sentence below uses.
                str &= String.Format(My.Resources.Tra_il_serramento_e_la_parete_, ctrWizard_Serramento1.SpessoreIsolamento.ToString)
                str &= vbCrLf
                idStruttura = ctrWizard_Serramento1.IdSoglia
                str &= String.Format(My.Resources.Il_materiale_della_soglia_è_0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            ' The wording depends on Soglia: it speaks of the gap between sill and wall when a
            ' sill exists, and between window and wall otherwise.
            If ctrWizard_Serramento1.Isolato Then
                If ctrWizard_Serramento1.Soglia Then
                    str &= String.Format(My.Resources.Tra_la_soglia_e_la_parete_è_in, ctrWizard_Serramento1.SpessoreIsolamento.ToString)
                Else
                    str &= String.Format(My.Resources.Tra_il_serramento_e_la_parete_0, ctrWizard_Serramento1.SpessoreIsolamento.ToString)
                End If
                str &= vbCrLf
                idStruttura = ctrWizard_Serramento1.IdMaterialeIsolante
                str &= String.Format(My.Resources.Il_materiale_isolante_è_0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            ' IdVetro is passed to DescrizioneOpaca, so it is looked up in leOpache like any other
            ' structure, and its TipoOpaca picks the heading phrase.
            idStruttura = ctrWizard_Serramento1.IdVetro
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            sst = My.Resources.Parete_serramento0
        ElseIf btnVelux.Checked Then
            ' Builds the same text as the window branch from a literal Italian heading, then
            ' rewrites the words at the end of the branch.
            str = "Ponte termico formato dal contatto tra lucernario e copertura"
            str &= vbCrLf
            str &= String.Format(My.Resources.Il_telaio_del_serramento_ha_di, ctrWizard_Serramento1.LTelaio.ToString, ctrWizard_Serramento1.HTelaio.ToString)
            Dim sPosizione As String = ctrWizard_Serramento1.PosizioneTelaioSerramento.ToLower
            sPosizione = sPosizione.Replace("serramento", "serramento è")
            str &= String.Format(My.Resources.Il_0_rispetto_alla_parete, sPosizione)
            str &= vbCrLf
            idStruttura = ctrWizard_Serramento1.IdMaterialeTelaio
            str &= String.Format(My.Resources.Il_materiale_del_telaio_del_se, DescrizioneMateriale(idStruttura))
            str &= vbCrLf
            If ctrWizard_Serramento1.Soglia Then
                str &= String.Format(My.Resources.Tra_il_serramento_e_la_parete_, ctrWizard_Serramento1.SpessoreIsolamento.ToString)
                str &= vbCrLf
                idStruttura = ctrWizard_Serramento1.IdSoglia
                str &= String.Format(My.Resources.Il_materiale_della_soglia_è_0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            If ctrWizard_Serramento1.Isolato Then
                If ctrWizard_Serramento1.Soglia Then
                    str &= String.Format(My.Resources.Tra_la_soglia_e_la_parete_è_in, ctrWizard_Serramento1.SpessoreIsolamento.ToString)
                Else
                    str &= String.Format(My.Resources.Tra_il_serramento_e_la_parete_0, ctrWizard_Serramento1.SpessoreIsolamento.ToString)
                End If
                str &= vbCrLf
                idStruttura = ctrWizard_Serramento1.IdMaterialeIsolante
                str &= String.Format(My.Resources.Il_materiale_isolante_è_0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            idStruttura = ctrWizard_Serramento1.IdVetro
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            sst = "Copertura-lucernario"
            ' These case-sensitive replacements run over the whole text, including the structure
            ' and material descriptions, so each capitalised and lowercase form needs its own
            ' call. Any "parete" or "serramento" inside a material or structure name is also
            ' rewritten.
            str = str.Replace("Serramento", "Lucernario")
            str = str.Replace("serramento", "lucernario")
            str = str.Replace("Parete", "Copertura")
            str = str.Replace("parete", "copertura")
        ElseIf btnPareteSerramentoCassonetto.Checked Then
            ' Same as the window branch, with a shutter-box section added just before the
            ' structure descriptions.
            str = My.Resources.Ponte_termico_formato_dal_cont_cass
            str &= vbCrLf
            str &= String.Format(My.Resources.Il_telaio_del_serramento_ha_di, ctrWizard_Serramento1.LTelaio.ToString, ctrWizard_Serramento1.HTelaio.ToString)
            Dim sPosizione As String = ctrWizard_Serramento1.PosizioneTelaioSerramento.ToLower
            sPosizione = sPosizione.Replace("serramento", "serramento è")
            str &= String.Format(My.Resources.Il_0_rispetto_alla_parete, sPosizione)
            str &= vbCrLf
            idStruttura = ctrWizard_Serramento1.IdMaterialeTelaio
            str &= String.Format(My.Resources.Il_materiale_del_telaio_del_se, DescrizioneMateriale(idStruttura))
            str &= vbCrLf
            If ctrWizard_Serramento1.Soglia Then
                str &= String.Format(My.Resources.Tra_il_serramento_e_la_parete_, ctrWizard_Serramento1.SpessoreIsolamento.ToString)
                str &= vbCrLf
                idStruttura = ctrWizard_Serramento1.IdSoglia
                str &= String.Format(My.Resources.Il_materiale_della_soglia_è_0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            If ctrWizard_Serramento1.Isolato Then
                If ctrWizard_Serramento1.Soglia Then
                    str &= String.Format(My.Resources.Tra_la_soglia_e_la_parete_è_in, ctrWizard_Serramento1.SpessoreIsolamento.ToString)
                Else
                    str &= String.Format(My.Resources.Tra_il_serramento_e_la_parete_0, ctrWizard_Serramento1.SpessoreIsolamento.ToString)
                End If
                str &= vbCrLf
                idStruttura = ctrWizard_Serramento1.IdMaterialeIsolante
                str &= String.Format(My.Resources.Il_materiale_isolante_è_0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            idStruttura = ctrWizard_Serramento1.IdCassonetto
            ' {0} and {1} are the box dimensions, and {2} is the material description of
            ' IdCassonetto.
            str &= String.Format(My.Resources.Il_cassonetto_ha_dimensioni_di, ctrWizard_Serramento1.LCassonetto.ToString, ctrWizard_Serramento1.HCassonetto.ToString, DescrizioneMateriale(idStruttura))
            str &= vbCrLf
            ' The box insulation text is optional, with its thickness and its material taken from
            ' IdCassonettoIsolante.
            If ctrWizard_Serramento1.CassonettoIsolato Then
                str &= String.Format(My.Resources.Il_cassonetto_è_isolato_intern, ctrWizard_Serramento1.SpessoreIsolamentoCassonetto.ToString)
                str &= vbCrLf
                idStruttura = ctrWizard_Serramento1.IdCassonettoIsolante
                str &= String.Format(My.Resources.Il_materiale_isolante_è_0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            idStruttura = ctrWizard_Serramento1.IdVetro
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            sst = My.Resources.Parete_serramento0
        ElseIf btnPareteCopertura.Checked Then
            ' The heading's {0} and {1} are filled with LPilastro and HPilastro from the column
            ' step.
            str = String.Format(My.Resources.Ponte_termico_dovuto_alla_giun2, ctrWizard_Pilastro1.LPilastro.ToString, ctrWizard_Pilastro1.HPilastro.ToString)
            str &= vbCrLf
            ' A positive Angolo appends the pitch sentence with the angle formatted N1. Zero or a
            ' negative value appends the horizontal-roof sentence instead.
            If ctrWizard_Copertura1.Angolo > 0 Then
                str &= My.Resources.L_angolo_formato_dalla_parete_ & ctrWizard_Copertura1.Angolo.ToString("N1") & "°"
            Else
                str &= My.Resources.La_copertura_è_in_posizione_or
            End If
            str &= vbCrLf
            ' The beam dimensions and material id come from the roof step's ltrave, htrave and
            ' idTrave.
            If ctrWizard_Copertura1.Trave Then
                str &= String.Format(My.Resources.È_presente_una_trave_di_dimens, ctrWizard_Copertura1.ltrave.ToString, ctrWizard_Copertura1.htrave.ToString)
                str &= vbCrLf
                idStruttura = ctrWizard_Copertura1.idTrave
                str &= String.Format(My.Resources.Il_materiale_di_costruzione_de0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            idStruttura = ctrWizard_Strutture1.Id2
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            sst = My.Resources.Parete_copertura
        ElseIf btnPareteCoperturaPiana.Checked Then
            str = My.Resources.Ponte_termico_dovuto_alla_giun2
            str &= vbCrLf & vbCrLf
            ' The beam text is switched on by the beam step's HaTrave, and its material comes from
            ' that step's idMateriale. The dimensions are read from the roof step's ltrave and
            ' htrave.
            If ctrWizard_Trave1.HaTrave Then
                str &= String.Format(My.Resources.È_presente_una_trave_di_dimens, ctrWizard_Copertura1.ltrave.ToString, ctrWizard_Copertura1.htrave.ToString)
                str &= vbCrLf
                idStruttura = ctrWizard_Trave1.idMateriale
                str &= String.Format(My.Resources.Il_materiale_di_costruzione_de0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            idStruttura = ctrWizard_Strutture1.Id2
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            sst = My.Resources.Parete_copertura_piana
        ElseIf btnPavimentoSuTerreno.Checked Then
            ' Text order: structure Id1, soil material, optional soil height, optional foundation
            ' beam, structure Id2, then the optional floor overhang.
            str = My.Resources.Ponte_termico_dovuto_alla_giun3
            str &= vbCrLf
            idStruttura = ctrWizard_Strutture1.Id1
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            idStruttura = ctrWizard_Terreno1.idTerra
            str &= String.Format(My.Resources.Il_materiale_del_terreno_è_0, DescrizioneMateriale(idStruttura))
            str &= vbCrLf
            ' The soil-height sentence is written only for a positive hTerra. Zero or a negative
            ' value leaves it out.
            If ctrWizard_Terreno1.hTerra > 0 Then
                str &= String.Format(My.Resources.Il_terreno_ricopre_la_parete_p, ctrWizard_Terreno1.hTerra.ToString)
                str &= vbCrLf
            End If
            If ctrWizard_Terreno1.Fondazione Then
                str &= String.Format(My.Resources.È_presente_una_trave_di_fondaz, ctrWizard_Terreno1.lInfFondazione.ToString, ctrWizard_Terreno1.hInfFondazione.ToString)
                str &= vbCrLf
                idStruttura = ctrWizard_Terreno1.idFondazione
                str &= String.Format(My.Resources.Il_materiale_di_costruzione_de0, DescrizioneMateriale(idStruttura))
                str &= vbCrLf
            End If
            idStruttura = ctrWizard_Strutture1.Id2
            str &= vbCrLf
            str &= DescrizioneOpaca(idStruttura)
            ' The overhang sentence appears only when lMensola is greater than zero.
            If ctrWizard_Terreno1.lMensola > 0 Then
                str &= String.Format(My.Resources.Il_pavimento_prosegue_all_este, ctrWizard_Terreno1.lMensola.ToString)
                str &= vbCrLf
            End If
            sst = My.Resources.Parete_pavimento_su_terreno
        End If
        ' The flags are applied after whichever branch ran, so an unchecked flag leaves the
        ' control's current name or description untouched.
        If nominaPonte Then ctrWizard_Descrizione1.Nome = sst
        If nominaDescrizione Then ctrWizard_Descrizione1.Descrizione = str
    End Sub

    ''' <summary>
    ''' Wizard step controls whose properties GeneraDescrizione reads. WithEvents lets the form
    ''' handle their events through Handles clauses.
    ''' </summary>
    Private WithEvents ctrWizard_Pilastro1 As ctrWizard_Pilastro
    Private WithEvents ctrWizard_Trave1 As ctrWizard_Trave
    Private WithEvents ctrWizard_Strutture1 As ctrWizard_Strutture
    Private WithEvents ctrWizard_Descrizione1 As ctrWizard_Descrizione
    Private WithEvents ctrWizard_Balcone1 As ctrWizard_Balcone
    Private WithEvents ctrWizard_Serramento1 As ctrWizard_Serramento
    Private WithEvents ctrWizard_Copertura1 As ctrWizard_Copertura
    Private WithEvents ctrWizard_Terreno1 As ctrWizard_Terreno
    Private WithEvents ctrWizard_Isolamento1 As ctrWizard_Isolamento
    Private WithEvents ctrWizard_Angolo1 As ctrWizard_Angolo

End Class
