' Builds the tree nodes for two fixed catalogues of standard wall, floor and roof build-ups, and
' handles structures dragged out of the project tree (AdvTree1). The catalogue methods pair each
' resource label with an index. They add nodes whose Name carries that index, and for
' precalculated entries also a thickness. Both honour the text in txtCercaGenerale as a filter. A
' drop either copies a project structure into the general archive (Ctrl+Shift, or Trasferisci) or
' deletes it from the project, then calls AggiornaStrutture. Archive and project nodes share the
' key form chiave & id & "A" or "R", which the two lookup functions search for.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Glaser
Imports TERMOLOG.Strumenti.excelExport
Imports Microsoft.Web.WebView2.Core
Imports DevComponents.AdvTree
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clProprietaEdificio
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Archivi.Materiali
Imports TERMOLOG.IO
Imports Syncfusion.Compression.Base
Imports TERMOLOG.Archivi.Solai
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi.clCTI_r15
Imports TERMOLOG.Archivi.Elementi.clCTI_r0

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

#Region "DEFINIZIONI PER LA PRECALCOLATA"

    ''' <summary>
    ''' Adds one child node under nodoPadre for each catalogue build-up in the given category.
    ''' Labels and indices are collected in two parallel lists that stay aligned position by
    ''' position. A category with no Case here leaves both lists empty and adds nothing.
    ''' </summary>
    Private Sub AbacoUNI_Stratigrafie(ByVal nodoPadre As Node, ByVal categoria As clCTI_r15.E_CATEGORIA)
        Dim lista As New List(Of String)
        Dim listaIndice As New List(Of Integer)
        ' Indices run on from one category to the next (0 to 47 overall), so the index alone
        ' identifies an entry whatever category it came from.
        Select Case categoria

            Case clCTI_r15.E_CATEGORIA.PARETI_PIETRA 'murature abaco Ue
                lista.Add("Muratura in mattoni pieni") : listaIndice.Add(0)
                lista.Add("Muratura in mattoni pieni faccia a vista") : listaIndice.Add(1)
                lista.Add("Muratura in laterizio semipieno") : listaIndice.Add(2)

            Case clCTI_r15.E_CATEGORIA.PARETI_MATERIALE_COMPOSITO 'murature abaco Ue

                lista.Add("Muratura in pietra listata con mattoni") : listaIndice.Add(3)
                lista.Add(My.Resources.Resources.Muratura_in_pietra) : listaIndice.Add(4)
                lista.Add(My.Resources.Resources.Muratura_in_blocchi_squadrati_) : listaIndice.Add(5)
                lista.Add(My.Resources.Resources.Muratura_in_pietra_con_interca) : listaIndice.Add(6)
                lista.Add(My.Resources.Resources.Muratura_in_pietra_con_interca0) : listaIndice.Add(7)


            Case clCTI_r15.E_CATEGORIA.PARETI_LATERIZIO_PIENO 'murature abaco Ue 
                lista.Add(My.Resources.Resources.Muratura_mattoni_e_sassi) : listaIndice.Add(8)
                lista.Add(My.Resources.Resources.Muratura_a_sacco_con_riempimen) : listaIndice.Add(9)
                lista.Add(My.Resources.Resources.Muratura_in_blocchi_forati_di_) : listaIndice.Add(10)
                lista.Add(My.Resources.Resources.Muratura_a_cassa_vuota_con_blo) : listaIndice.Add(11)
                lista.Add(My.Resources.Resources.Muratura_in_blocchi_pieni_di_c) : listaIndice.Add(12)



            Case clCTI_r15.E_CATEGORIA.PARETI_CASSA_VUOTA 'murature abaco Ue
                lista.Add(My.Resources.Resources.Muratura_a_cassa_vuota_in_late) : listaIndice.Add(13)
                lista.Add(My.Resources.Resources.Muratura_a_cassa_vuota_in_late0) : listaIndice.Add(14)
                lista.Add(My.Resources.Resources.Muratura_in_mattoni_pieni_con_) : listaIndice.Add(15)
                lista.Add(My.Resources.Resources.Muratura_in_mattoni_pieni_con_0) : listaIndice.Add(16)
                lista.Add(My.Resources.Resources.Muratura_a_cassa_vuota_in_late1) : listaIndice.Add(17)
                lista.Add(My.Resources.Resources.Muratura_a_cassa_vuota_in_late2) : listaIndice.Add(18)


            Case clCTI_r15.E_CATEGORIA.PARETI_PREFABBRICATE 'murature abaco Ue
                lista.Add(My.Resources.Resources.Parete_in_calcestruzzo) : listaIndice.Add(19)
                lista.Add(My.Resources.Resources.Parete_in_laterizio_pannello_p) : listaIndice.Add(20)
                lista.Add(My.Resources.Resources.Parete_prefabbricata_in_calces) : listaIndice.Add(21)
                lista.Add(My.Resources.Resources.Parete_prefabbricata_in_calces0) : listaIndice.Add(22)

            Case clCTI_r15.E_CATEGORIA.SOLAI_VERSO_ESTERNO
                lista.Add(My.Resources.Resources.Solaio_a_lastre_tralicciate_in) : listaIndice.Add(23)
                lista.Add(My.Resources.Resources.Solaio_in_laterocemento_blocch) : listaIndice.Add(24)
                lista.Add(My.Resources.Resources.Solaio_in_laterocemento_blocch0) : listaIndice.Add(25)
                lista.Add(My.Resources.Resources.Solaio_in_laterocemento_blocch1) : listaIndice.Add(26)
                lista.Add(My.Resources.Resources.Solaio_in_laterocemento_blocch2) : listaIndice.Add(27)
                lista.Add(My.Resources.Resources.Solaio_in_calcestruzzo_1_Rif_C) : listaIndice.Add(28)
                lista.Add(My.Resources.Resources.Solaio_in_calcestruzzo_2_Rif_C) : listaIndice.Add(29)
                lista.Add(My.Resources.Resources.Solaio_contro_terra_in_calcest) : listaIndice.Add(30)
                lista.Add(My.Resources.Resources.Solaio_in_legno_1_Rif_C) : listaIndice.Add(31)
                lista.Add(My.Resources.Resources.Solaio_in_legno_2_Rif_C) : listaIndice.Add(32)
                lista.Add(My.Resources.Resources.Solaio_in_legno_3_Rif_C) : listaIndice.Add(33)
                lista.Add(My.Resources.Resources.Solaio_in_legno_4_Rif_C) : listaIndice.Add(34)
                lista.Add(My.Resources.Resources.Solaio_contro_terra_in_calcest0) : listaIndice.Add(35)
                lista.Add(My.Resources.Resources.Solaio_a_profilati_in_acciaio_) : listaIndice.Add(36)
                lista.Add(My.Resources.Resources.Solaio_a_profilati_in_acciaio_0) : listaIndice.Add(37)

            Case clCTI_r15.E_CATEGORIA.COPERTURE_PIANE
                lista.Add(My.Resources.Resources.Copertura_piana_non_praticabil) : listaIndice.Add(38)
                lista.Add(My.Resources.Resources.Copertura_piana_non_praticabil0) : listaIndice.Add(39)
                lista.Add(My.Resources.Resources.Copertura_piana_praticabile_1) : listaIndice.Add(40)
                lista.Add(My.Resources.Resources.Copertura_piana_praticabile_2) : listaIndice.Add(41)
                ' This label uses the same resource as index 23 under SOLAI_VERSO_ESTERNO. Two
                ' nodes can therefore show the same text, and only the index in the node name
                ' tells them apart.
                lista.Add(My.Resources.Resources.Solaio_a_lastre_tralicciate_in) : listaIndice.Add(42)
            Case clCTI_r15.E_CATEGORIA.COPERTURE_INCLINATE
                lista.Add(My.Resources.Resources.Copertura_inclinata_in_legno_1) : listaIndice.Add(43)
                lista.Add(My.Resources.Resources.Copertura_inclinata_in_legno_2) : listaIndice.Add(44)
                lista.Add(My.Resources.Resources.Copertura_inclinata_solaio_lat) : listaIndice.Add(45)
                lista.Add(My.Resources.Resources.Copertura_inclinata_solaio_lat0) : listaIndice.Add(46)
                lista.Add(My.Resources.Resources.Copertura_inclinata_in_legno_3) : listaIndice.Add(47)

        End Select


        ' An empty search box means no filter. Otherwise String.Contains is an ordinal,
        ' case-sensitive match. For example, with PARETI_PIETRA and the text "pieni", entries 0
        ' and 1 are kept, while "Muratura in laterizio semipieno" is dropped because it does not
        ' contain "pieni".
        Dim filtra As Boolean = Me.txtCercaGenerale.Text <> ""
        Dim filtraPer As String = Me.txtCercaGenerale.Text
        Dim listaNodi As New List(Of Node)

        For i = 0 To lista.Count - 1
            If filtra Then
                If Not lista(i).Contains(filtraPer) Then Continue For
            End If
            Dim nodo As New Node
            nodo.Text = lista(i)
            ' The node name has the form "UNO|" plus the catalogue index, for example "UNO|1" for
            ' the second entry of PARETI_PIETRA. These leaves get no image and no thickness
            ' children.
            nodo.Name = "UNO" & "|" & listaIndice(i).ToString
            nodo.Style = pStyleNorm
            listaNodi.Add(nodo)
        Next
        ' The nodes are collected first and then added in one AddRange call, so the tree receives
        ' them in a single batch.
        nodoPadre.Nodes.AddRange(listaNodi.ToArray)

    End Sub

    ''' <summary>
    ''' Fills nodoPadre with precalculated catalogue entries chosen by the flags. pareteA matters
    ''' only when parete is True, and selects entries 0 to 4 rather than 5 and 6. Solaio and
    ''' Copertura are tested independently, so one call can add several groups. Each group pairs its
    ''' labels with a list of thicknesses in centimetres, which AbacoUNI_Precalcolate_AddNodo turns
    ''' into child nodes.
    ''' </summary>
    Private Sub AbacoUNI_Precalcolate(ByVal nodoPadre As Node, ByVal parete As Boolean, ByVal pareteA As Boolean, ByVal Solaio As Boolean, ByVal Copertura As Boolean, ByVal CoperturaOrizzontale As Boolean)
        Dim lista As New List(Of String)
        Dim listaIndice As New List(Of Integer)
        Dim listaSuccessiva As New List(Of Integer)
        If parete Then
            ' Each wall type has its own thickness range, so each one is sent to
            ' AbacoUNI_Precalcolate_AddNodo alone with its own listaSuccessiva.
            If pareteA Then
                lista.Add(My.Resources.Resources.Muratura_di_pietrame_intonacat) : listaIndice.Add(0)
                listaSuccessiva.AddRange({30, 35, 40, 45, 50, 55, 60})
                AbacoUNI_Precalcolate_AddNodo(nodoPadre, listaSuccessiva, lista, listaIndice)
                ' AbacoUNI_Precalcolate_AddNodo reads the whole of each list. Without this
                ' clearing, the next call would add the previous label again and mix the two
                ' thickness ranges.
                listaSuccessiva.Clear()
                lista.Clear()
                listaIndice.Clear()

                lista.Add(My.Resources.Resources.Muratura_di_mattoni_pieni_into) : listaIndice.Add(1)
                listaSuccessiva.AddRange({15, 20, 25, 30, 35, 40, 45, 50, 55, 60})
                AbacoUNI_Precalcolate_AddNodo(nodoPadre, listaSuccessiva, lista, listaIndice)
                listaSuccessiva.Clear()
                lista.Clear()
                listaIndice.Clear()

                lista.Add(My.Resources.Resources.Muratura_di_mattoni_semipieni_) : listaIndice.Add(2)
                listaSuccessiva.AddRange({15, 20, 25, 30, 35, 40, 45, 50, 55, 60})
                AbacoUNI_Precalcolate_AddNodo(nodoPadre, listaSuccessiva, lista, listaIndice)
                listaSuccessiva.Clear()
                lista.Clear()
                listaIndice.Clear()

                lista.Add(My.Resources.Resources.Pannello_prefabbricato_in_calc) : listaIndice.Add(3)
                listaSuccessiva.AddRange({15, 20, 25, 30, 35, 40})
                AbacoUNI_Precalcolate_AddNodo(nodoPadre, listaSuccessiva, lista, listaIndice)
                listaSuccessiva.Clear()
                lista.Clear()
                listaIndice.Clear()

                lista.Add(My.Resources.Resources.Parete_a_cassa_vuota_con_matto) : listaIndice.Add(4)
                listaSuccessiva.AddRange({25, 30, 35, 40, 45, 50})
                AbacoUNI_Precalcolate_AddNodo(nodoPadre, listaSuccessiva, lista, listaIndice)

            Else

                ' These two entries (5 and 6) are the alternative set used when pareteA is False.
                ' They also differ from each other in thickness range: 25 to 40 cm and 25 to 35
                ' cm.
                lista.Add(My.Resources.Resources.Chiusure_verticali_opache_coib) : listaIndice.Add(5)
                listaSuccessiva.AddRange({25, 30, 35, 40})
                AbacoUNI_Precalcolate_AddNodo(nodoPadre, listaSuccessiva, lista, listaIndice)
                listaSuccessiva.Clear()
                lista.Clear()
                listaIndice.Clear()

                lista.Add(My.Resources.Resources.Chiusure_verticali_opache_coib0) : listaIndice.Add(6)
                listaSuccessiva.AddRange({25, 30, 35})
                AbacoUNI_Precalcolate_AddNodo(nodoPadre, listaSuccessiva, lista, listaIndice)

            End If
        End If

        If Solaio Then

            lista.Add(My.Resources.Resources.Soletta_in_laterocemento_su_am) : listaIndice.Add(7)
            lista.Add(My.Resources.Resources.Solai_prefabbricati_in_cls_tip) : listaIndice.Add(8)
            lista.Add(My.Resources.Resources.Solai_sotto_ambienti_non_clima) : listaIndice.Add(9)
            lista.Add(My.Resources.Resources.Soletta_in_laterocemento_su_ca) : listaIndice.Add(10)
            lista.Add(My.Resources.Resources.Soletta_in_laterocemento_su_ve) : listaIndice.Add(11)
            lista.Add(My.Resources.Resources.Basamento_in_calcestruzzo_su_t) : listaIndice.Add(12)
            lista.Add(My.Resources.Resources.Basamenti_su_vespaio_o_cantina) : listaIndice.Add(13)
            lista.Add(My.Resources.Resources.Basamenti_su_pilotis_coibentat) : listaIndice.Add(14)
            lista.Add(My.Resources.Resources.Basamenti_su_terreno_coibentat) : listaIndice.Add(15)
            ' All nine floor entries (7 to 15) go in one call, so each of them receives the same
            ' four thickness children: 20, 25, 30 and 35 cm.
            listaSuccessiva.AddRange({20, 25, 30, 35})
            AbacoUNI_Precalcolate_AddNodo(nodoPadre, listaSuccessiva, lista, listaIndice)

        End If
        If Copertura Then
            ' A horizontal roof adds entries 16 and 17. Otherwise entries 18 to 20 are added. The
            ' Strutture_coibentate label appears as 17 in one set and as 20 in the other, so the
            ' index keeps them apart.
            If CoperturaOrizzontale Then
                lista.Add(My.Resources.Resources.Strutture_non_coibentate) : listaIndice.Add(16)
                lista.Add(My.Resources.Resources.Strutture_coibentate) : listaIndice.Add(17)
            Else

                lista.Add(My.Resources.Resources.Tetto_a_falde_in_laterizio_non) : listaIndice.Add(18)
                lista.Add(My.Resources.Resources.Tetto_in_legno_non_coibentato) : listaIndice.Add(19)
                lista.Add(My.Resources.Resources.Strutture_coibentate) : listaIndice.Add(20)
            End If
            listaSuccessiva.AddRange({20, 25, 30, 35})
            AbacoUNI_Precalcolate_AddNodo(nodoPadre, listaSuccessiva, lista, listaIndice)
        End If

    End Sub

    ''' <summary>
    ''' Adds one parent node per label that passes the search filter, and under it one child per
    ''' thickness in listaS. lista and listaN are parallel (label and index at the same position).
    ''' The filter is tested only on the parent label, so a matching parent always receives every
    ''' thickness child.
    ''' </summary>
    Private Sub AbacoUNI_Precalcolate_AddNodo(ByVal nodoPadre As Node, ByVal listaS As List(Of Integer), ByVal lista As List(Of String), ByVal listaN As List(Of Integer))
        ' Under On Error Resume Next, a failing statement is skipped and the loop continues. A bad
        ' index into listaN therefore does not stop the other nodes from being built.
        On Error Resume Next
        Dim listaNodi As New List(Of Node)
        Dim filtra As Boolean = Me.txtCercaGenerale.Text <> ""
        Dim filtraPer As String = Me.txtCercaGenerale.Text

        For i = 0 To lista.Count - 1
            If filtra Then
                If Not lista(i).Contains(filtraPer) Then Continue For
            End If
            Dim nodo As New Node
            nodo.Text = lista(i)
            ' The parent name is "UNI|" plus the index. The child name adds "|" and the thickness.
            ' For index 1 and thickness 25, the parent is "UNI|1" and the child is "UNI|1|25",
            ' with the text "25 cm".
            nodo.Name = "UNI|" & listaN(i).ToString
            nodo.Style = Me.pStyleNorm
            ' Parents show image 12, or image 13 while expanded, and have drag-drop turned off
            ' here. The thickness children are not given these settings in this method.
            nodo.ImageIndex = 12
            nodo.ImageExpandedIndex = 13
            nodo.DragDropEnabled = False
            listaNodi.Add(nodo)
            For j = 0 To listaS.Count - 1
                Dim nodoS As New Node
                nodoS.Text = listaS(j) & " cm"
                nodoS.Name = "UNI|" & listaN(i).ToString & "|" & listaS(j)
                nodoS.Style = Me.pStyleNorm
                nodo.Nodes.Add(nodoS)
            Next
        Next
        nodoPadre.Nodes.AddRange(listaNodi.ToArray)

    End Sub

#End Region

#Region "DEFINIZIONI PAVIMENTO"

    ''' <summary>
    ''' Turns a floor type code from 0 to 5 into its resource label. Any other code, negative ones
    ''' included, falls to Case Else.
    ''' </summary>
    Private Function tipoPavimento(ByVal tipo As Integer) As String
        Select Case tipo
            Case 0
                Return My.Resources.Pavimento_appoggiato_su_terren
            Case 1
                Return My.Resources.Pavimento_su_spazio_aerato_int
            Case 2
                Return My.Resources.Piano_interrato_riscaldato
            Case 3
                Return My.Resources.Piano_interrato_non_riscaldato
            Case 4
                Return My.Resources.Piano_interrato_e_ambiente_ris
            Case 5
                Return My.Resources.Piano_interrato_costituito_da_
            Case Else
                Return ""
        End Select
    End Function

#End Region

#Region "DEFINIZIONI PRECALCOLATA"

    ''' <summary>
    ''' Turns a precalculated structure type code from 0 to 5 into its resource label (wall, floor,
    ''' roof, door, shutter box, ceiling). Other codes fall to Case Else.
    ''' </summary>
    Private Function TipoPrecalcolata(ByVal tipo As Integer) As String
        Select Case tipo
            Case 0
                Return My.Resources.Parete
            Case 1
                Return My.Resources.Pavimento
            Case 2
                Return My.Resources.Copertura
            Case 3
                Return My.Resources.Porta
            Case 4
                Return My.Resources.Cassonetto
            Case 5
                Return My.Resources.Soffitto
            Case Else : Return ""
        End Select
    End Function

#End Region

#Region "CARICAMENTO ELEMENTI DA ARCHIVIO GENERALE A RELAZIONE"

    ''' <summary>
    ''' Handles one project node dropped onto the archive. When Ctrl and Shift are both held, or
    ''' Trasferisci is True, the structure is copied into the general archive. Otherwise it is
    ''' deleted from the project. chiaveNodoSuccessivo is passed ByRef to the delete routine so the
    ''' caller can receive the key it sets.
    ''' </summary>
    Private Sub gestiscoDragDropDaRelAArchivio(ByRef dropNode As Node, Optional ByRef chiaveNodoSuccessivo As String = "", Optional ByVal Trasferisci As Boolean = False)
        On Error Resume Next

        ' The node name is read as a two-character prefix, then the id, then one suffix letter.
        ' Mid(…, 3) drops the prefix and Substring drops the last character. For a name such as
        ' "XY57R", this gives "57".
        Dim idRef As String = Mid(dropNode.Name, 3)
        idRef = idRef.Substring(0, idRef.Length - 1)
        Dim chiave As String = ""

        Dim EliminaStruttura As Boolean = False

        ' The node Tag names the kind of structure and chooses the archive key prefix used below.
        ' Both "Struttura" and "Soffitti" map to tbOPACA.
        Select Case dropNode.Tag
            Case "Struttura"
                Dim tipoStrutt As clProprietaProgetto.E_TIPO_STRUTTURA = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                EliminaStruttura = True
                chiave = tbOPACA
            Case "Finestre"
                Dim tipoStrutt As clProprietaProgetto.E_TIPO_STRUTTURA = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                chiave = tbFINESTRA

            Case "PontiTermici"
                Dim tipoStrutt As clProprietaProgetto.E_TIPO_STRUTTURA = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                chiave = tbPONTE
            Case "Pavimenti"
                Dim tipoStrutt As clProprietaProgetto.E_TIPO_STRUTTURA = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                chiave = tbSTRUVSTERRENO
            Case "Soffitti"
                Dim tipoStrutt As clProprietaProgetto.E_TIPO_STRUTTURA = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                chiave = tbOPACA
            Case "Precalcolate"
                Dim tipoStrutt As clProprietaProgetto.E_TIPO_STRUTTURA = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                chiave = tbPRECALCOLATA
        End Select
        ' In VB, And binds tighter than Or, so this reads as (Ctrl And Shift) Or Trasferisci.
        ' Trasferisci alone forces the copy path whatever keys are held.
        If My.Computer.Keyboard.CtrlKeyDown And My.Computer.Keyboard.ShiftKeyDown Or Trasferisci Then

            Dim newID As Integer

            Dim tmpidRef As String = Mid(dropNode.Name, 3)
            tmpidRef = tmpidRef.Substring(0, tmpidRef.Length - 1)

            ' The Tag is passed as the table name, and the copy returns the new archive id, which
            ' is used for the key and the boundary-condition write below.
            newID = ClGlobal.CopiaDaRelazioneAdArchivio_Tabella_STRUTTURE(File_DB, Programma.Nome_db,
                                                                          dropNode.Tag,
                                                                          CInt(tmpidRef))
            ' Only the "Struttura" tag sets EliminaStruttura. "Soffitti" shares the opaque key but
            ' skips this step. Defaults are created first, then the values are read from the
            ' project database for this id and written to the archive under the new id.
            If EliminaStruttura Then
                pCondizioniContornoPerGlaser.CreaCCDiDefault()
                ' s keeps everything from the third character on, and Replace then removes every
                ' "A" and "R" in it, not only the trailing letter. For "XY57R", this leaves "57".
                Dim s As String = Mid(dropNode.Name, 3)
                s = Replace(s, "A", "")
                s = Replace(s, "R", "")
                pCondizioniContornoPerGlaser.RetrieveFromId(File_DB, CInt(s), Nothing)
                pCondizioniContornoPerGlaser.WriteOnDb(Programma.Nome_db, newID)
            End If

            ' The key uses the same form chiave & id & "A" that TrovaElementoArchivioGenerale
            ' searches for in trvStruA. For a structure copied with new id 57, the key is tbOPACA
            ' & "57A".
            chiaveCreazione = chiave & newID.ToString & "A"
            mostraCreazione = True

            Me.MostraStrutture_ArchivioGenerale(Me.trvStruA, True, True)
            Statistica.Stat_Funzione(prog.moduloStat, Abilitazione.EmailCliente, CStr(Abilitazione.CodiceClienteStrong), "STRU-DD REL_TO_GEN")
        Else

            ' The node leaves the tree only when the delete routine returns True. A False result
            ' exits at once, skipping the statistics call and AggiornaStrutture.
            If Elimina_Elementi_Relazione_EliminaNodoSelezionato(dropNode, True, chiaveNodoSuccessivo) Then
                dropNode.Remove()
                AdvTree1.Refresh()
            Else
                Exit Sub
            End If
            Statistica.Stat_Funzione(prog.moduloStat, Abilitazione.EmailCliente, CStr(Abilitazione.CodiceClienteStrong), "STRU-DD DEL_STRU")
        End If

        ' Runs after both a copy and a successful delete, so the project's structure data is
        ' refreshed from the temporary folder either way.
        AggiornaStrutture(ClGlobal.folderTemp, prog, Nothing)


    End Sub

    ''' <summary>
    ''' Deletes a group of dropped project nodes after one confirmation. The first pass reads each
    ''' node's id and type and checks whether the structure is used in the dispersion table. The
    ''' second pass deletes them. listaID, listaTipo and listaEliminabili stay parallel to dropNode
    ''' by index.
    ''' </summary>
    Private Sub gestiscoDragDropDaRelAArchivio(ByRef dropNode As NodeCollection, ByRef chiaveNodoSuccessivo As String)
        On Error Resume Next
        Dim listaID As New List(Of Integer)
        Dim listaTipo As New List(Of clProprietaProgetto.E_TIPO_STRUTTURA)
        Dim listaEliminabili As New List(Of Boolean)
        Dim UnoNonEliminabile As Boolean = False
        Dim tmpID As Integer = 0
        Dim tmpTipo As clProprietaProgetto.E_TIPO_STRUTTURA
        Dim nomiNonEliminabili As New System.Text.StringBuilder

        For Each nodoCorrente As Node In dropNode
            Dim nodo As Node = nodoCorrente
            Dim testoBase As String = ""

            GetElementoSelezionato(nodo, tmpID, tmpTipo, testoBase)
            listaID.Add(tmpID)
            listaTipo.Add(tmpTipo)
            ' A True result here marks a structure found in the dispersion table. Its name goes
            ' into the warning text, and after deletion it is also removed from that table.
            Dim EliminabileNodoManager As Boolean = CType(pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(Me.pOggettoDispersioni, tmpTipo, tmpID, False)
            listaEliminabili.Add(EliminabileNodoManager)
            ' This works as a running OR: once any node returns True, the flag stays True. Results
            ' of False, True, False leave it False, then True, then True.
            UnoNonEliminabile = If(UnoNonEliminabile, True, EliminabileNodoManager)
            If EliminabileNodoManager Then
                If nomiNonEliminabili.ToString <> "" Then
                    nomiNonEliminabili.Append(", ")
                End If
                ' Names are joined as "[name1], [name2]". The comma goes before every name except
                ' the first.
                nomiNonEliminabili.Append(String.Format("[{0}]", nodoCorrente.Text))
            End If

        Next
        Dim MessaggioNonEliminabile As String = [String].Concat(My.Resources.A_seguito_dell_eliminazione_i_, vbCr, My.Resources.Confermi_l_operazione)
        Dim MessaggioQualcunoNonEliminabile As String = [String].Concat(My.Resources.Le_strutture_0_che_vuoi_elimin, vbCr, My.Resources.Eliminandole_cancellerai_anche)

        Dim rispNonEliminabile As MsgBoxResult
        ' The collected names are passed as the format argument of the warning that lists affected
        ' structures. The plain confirmation is used when no structure was marked.
        MessaggioQualcunoNonEliminabile = [String].Format(MessaggioQualcunoNonEliminabile, nomiNonEliminabili.ToString)

        If UnoNonEliminabile Then
            rispNonEliminabile = MsgBox(MessaggioQualcunoNonEliminabile, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione)
        Else
            rispNonEliminabile = MsgBox(MessaggioNonEliminabile, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione)
        End If
        ' Answering No deletes nothing, but AggiornaStrutture still runs below.
        If rispNonEliminabile = MsgBoxResult.Yes Then
            AdvTree1.BeginUpdate()
            ' The loop walks from the last index to the first, so each i still points to the same
            ' node and the same entries in the parallel lists even if removing a node shrinks
            ' dropNode.
            For i As Integer = dropNode.Count - 1 To 0 Step -1
                ' The database row is deleted first, using the node Tag as the table name, before
                ' the node leaves the tree.
                EliminaDaRelazione_Tabella(dropNode(i).Tag, listaID(i), ClGlobal.folderTemp)
                ' Each pass overwrites the key, so it ends with the next sibling of dropNode(0).
                ' If a node has no next sibling, the failing statement is skipped and the previous
                ' value stays.
                chiaveNodoSuccessivo = dropNode(i).NextNode.Name
                dropNode(i).Remove()
                If listaEliminabili(i) Then
                    frmTermolog.DISPERSIONI_EliminaStrutturaDaTabella(pOggettoDispersioni, listaTipo(i), listaID(i))
                End If
            Next
            AdvTree1.EndUpdate()
            Statistica.Stat_Funzione(prog.moduloStat, Abilitazione.EmailCliente, CStr(Abilitazione.CodiceClienteStrong), "STRU-DD DEL_STRU_MULTI")

        End If
        AggiornaStrutture(ClGlobal.folderTemp, prog, Nothing)
        listaID.Clear() : listaID = Nothing
        listaTipo.Clear() : listaTipo = Nothing
        listaEliminabili.Clear() : listaEliminabili = Nothing


    End Sub

    ''' <summary>
    ''' Deletes one element from the current project database, chosen by table name. It is Shared,
    ''' so it needs no control instance. Only the thermal bridge deletion takes the extra False
    ''' argument.
    ''' </summary>
    Public Shared Sub EliminaDaRelazione_Tabella(ByVal Tabella As String, ByVal idElemento As Long, ByVal folder As String)
        On Error Resume Next
        Dim dbProj As String = Programma.Nome_dbRelazioneCorrente(folder)
        ' The table name is compared in lower case, so "Struttura" and "struttura" both match.
        ' Names not listed delete nothing. idElemento goes through CInt, and
        ' under On Error Resume Next any error, including an overflow, is skipped silently.
        Select Case Tabella.ToLower
            Case "pontitermici"
                clCollezionePontiTermici.Elimina(dbProj, CInt(idElemento), False, Nothing)
            Case "finestre"
                clCollezioneFinestre.Elimina(dbProj, CInt(idElemento), Nothing)
            Case "struttura", "soffitti"
                clCollezioneOpache.Elimina(dbProj, CInt(idElemento), Nothing)
            Case "precalcolate"
                clCollezionePrecalcolate.Elimina(dbProj, CInt(idElemento), Nothing)
            Case "pavimento", "pavimenti"
                clCollezionePavimenti.Elimina(dbProj, CInt(idElemento))
        End Select
    End Sub

#End Region

#Region "TROVO NODO ELEMENTO ARCHIVIO O RELAZIONE"

    ''' <summary>
    ''' Selects and scrolls to the archive node for the given id and table, and returns whether one
    ''' was found. For "Finestre" with id 12, it searches trvStruA for tbFINESTRA &amp; "12A".
    ''' </summary>
    Private Function TrovaElementoArchivioGenerale(ByVal id As Integer, ByVal tabella As String) As Boolean

        On Error Resume Next
        Dim chiave As String = [String].Empty
        Select Case tabella
            Case "Struttura"
                chiave = tbOPACA
                Exit Select
            Case "Finestre"
                chiave = tbFINESTRA
                Exit Select
            Case "PontiTermici"
                chiave = tbPONTE
                Exit Select
            Case "Pavimenti"
                chiave = tbSTRUVSTERRENO
                Exit Select
            Case "Precalcolate"
                chiave = tbPRECALCOLATA
                Exit Select
        End Select
        Dim chiaveTrova As [String] = chiave + id.ToString & "A"

        ' Find with True searches all descendants, not only the top-level nodes. When several
        ' nodes share the key, the first one returned is selected.
        Dim nodi As Node() = trvStruA.Nodes.Find(chiaveTrova, True)

        ' If Find raises an error, On Error Resume Next skips the assignment, nodi stays Nothing,
        ' and the function returns False.
        If nodi IsNot Nothing AndAlso nodi.Length > 0 Then
            trvStruA.SelectedNode = nodi(0)
            trvStruA.SelectedNode.EnsureVisible()
            Return True
        Else
            Return False

        End If

    End Function

    ''' <summary>
    ''' Same search as TrovaElementoArchivioGenerale, but in the project tree AdvTree1 and with the
    ''' suffix "R". This is the same name form that gestiscoDragDropDaRelAArchivio parses back into
    ''' an id.
    ''' </summary>
    Public Function TrovaElementoRelazione(ByVal id As Integer, ByVal tabella As String) As Boolean

        On Error Resume Next
        Dim chiave As String = [String].Empty
        Select Case tabella
            Case "Struttura"
                chiave = tbOPACA
                Exit Select
            Case "Finestre"
                chiave = tbFINESTRA
                Exit Select
            Case "PontiTermici"
                chiave = tbPONTE
                Exit Select
            Case "Pavimenti"
                chiave = tbSTRUVSTERRENO
                Exit Select
            Case "Precalcolate"
                chiave = tbPRECALCOLATA
                Exit Select
        End Select
        Dim chiaveTrova As [String] = chiave + id.ToString & "R"
        Dim nodi As Node() = Me.AdvTree1.Nodes.Find(chiaveTrova, True)
        If nodi IsNot Nothing AndAlso nodi.Length > 0 Then
            AdvTree1.SelectedNode = nodi(0)
            AdvTree1.SelectedNode.EnsureVisible()
            Return True
        Else
            Return False
        End If

    End Function

#End Region

End Class
