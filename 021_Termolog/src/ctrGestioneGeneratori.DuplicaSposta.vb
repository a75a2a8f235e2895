' Manages the generators shown in the control's tree. It can attach a new storage to a generator,
' duplicate a generator into its own or another central, copy one into several similar centrals,
' reorder generator nodes, and check category and typology rules, showing messages when a rule
' fails. Duplication runs on two layers in a fixed order. First the database record is re-keyed
' and written. Then an XML object of the matching category class is loaded from the source
' generator's XML file, re-keyed, given cloned storage and saved under the new GUID. A reversible
' generator is duplicated together with its partner, the other record with the same
' GUIDPDCReversibile, which goes into the hybrid central linked to the target. All methods share
' the control's state: pEdificio with its centrals and storages, pProgettoCorrente, pFolderTemp,
' InfoListaGeneratori_DB, AdvTree1 (generator nodes hold the DB ID in Tag and the XML GUID in
' Name) and pModificato.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports RensaTra.Controlli

Partial Public Class ctrGestioneGeneratori
    Inherits UserControl


    ''' <summary>
    ''' Creates a Puffer storage for the generator with DB ID ID_Gen. It takes the service from the
    ''' generator and the GUID_SI_C, GUID_SI_H and GUID_SI_W links from Centrale. The storage is
    ''' added to pEdificio.Accumuli before the dialog opens, because the dialog receives only its
    ''' list index. On OK the generator's XML is linked to the storage and a child node is added
    ''' under the generator. On any other result the storage is removed again, so only confirmed
    ''' storages stay in the list.
    ''' </summary>
    Private Sub NuovoAccumulo(ByVal ID_Gen As Integer)

        ' With this handler a failing statement is skipped and execution resumes at the next one,
        ' so the method has no error exit of its own.
        On Error Resume Next

        Dim g As Archivi.clGeneratore_DB
        g = Archivi.clCollezioneGeneratore_DB.RetrieveFromDB(ID_Gen, pFolderTemp, Nothing)

        Dim acc As New Archivi.cl_Accumulo
        acc.Tipo = Archivi.cl_Accumulo.E_TIPO.Puffer
        acc.Servizio = g.GetServizio(pProgettoCorrente)
        acc.GUID_SI_C = Centrale.GUID_SI_C
        acc.GUID_SI_H = Centrale.GUID_SI_H
        acc.GUID_SI_W = Centrale.GUID_SI_W
        acc.Stato = pStatoGeneratori
        pEdificio.Accumuli.Add(acc)

        Using frm As New frmConfronta_Accumulo
            ' The storage was appended last, so Count - 1 is its index; with three storages after
            ' the Add, the dialog gets index 2.
            frm.idAccumulo = pEdificio.Accumuli.Count - 1
            If frm.ShowDialog() = DialogResult.OK Then
                'Trovo il nodo padre del generatore selezionato
                Dim gx As Archivi.clGeneratoreBase_XML = g.GetGeneratoreXML(pProgettoCorrente)
                ' The flag and the storage GUID are written to the generator's XML and saved under
                ' the generator's own GUID_XML; this link is what Duplica later reads to clone the
                ' storage.
                gx.boolHoAccumulo_2013 = True
                gx.GUID_ACCUMULO_2013 = acc.GUID
                gx.SalvaXML(g.GUID_XML)
                gx = Nothing

                Dim nodo As New DevComponents.AdvTree.Node
                nodo.Text = acc.Nome
                ' Tag "A" marks a storage node, while generator nodes hold an integer DB ID in
                ' Tag; SpostaSU and SpostaGIU rely on this difference.
                nodo.Tag = "A"
                nodo.Name = acc.GUID
                nodo.Image = Archivi.My.Resources.Resources.accumulo_16
                nodo.Selectable = True

                ' The parent is found by node name, so generator nodes must be named with their
                ' GUID_XML for the storage node to be attached.
                Dim nodo2 As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName(g.GUID_XML)
                nodo2.Nodes.Add(nodo)
                nodo2.Expand()
                nodo2 = Nothing

                pModificato = True
            Else
                pEdificio.Accumuli.Remove(acc)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Duplicates the selected node's generator into its own central: the Tag is passed as the DB
    ''' ID and the empty central GUID makes Duplica fall back to the generator's central.
    ''' </summary>
    Private Sub Duplica()

        On Error Resume Next

        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        Duplica(AdvTree1.SelectedNode.Tag, "", True)
    End Sub

    ''' <summary>
    ''' Duplicates the generator with DB ID ID_DB into central GUIDCentrale, or into its own central
    ''' when that is empty. It first checks the category rules and the single-generator rule for
    ''' Diretto systems, and stops with a message before anything is written. It then writes a new
    ''' DB record and a new XML file for the copy, plus a partner copy in the linked hybrid central
    ''' when the source is reversible. At the end it reloads the tree on the new generator's ID.
    ''' Copia calls it once for each selected central.
    ''' </summary>
    Public Sub Duplica(ByVal ID_DB As Integer, Optional ByVal GUIDCentrale As String = "", Optional mostra As Boolean = True)

        On Error Resume Next

        Dim ultimoId As Integer = 0
        Dim GeneratoreXML_DB As Archivi.clGeneratore_DB 'Generatore di cui fare una copia
        Dim GeneratoreXML_DB_reversibile As Archivi.clGeneratore_DB = Nothing 'Generatore reversibile di cui fare una copia

        ' The fields of this record object are overwritten further down with the copy's ID, GUIDs,
        ' central and priority before it is written back.
        GeneratoreXML_DB = InfoListaGeneratori_DB.FindById(ID_DB)

        'Caso in cui non sono in ambito 2013, non ho GUIDcentrale e arriva un GUIDGeneratore
        If String.IsNullOrEmpty(GUIDCentrale) Then
            GUIDCentrale = GeneratoreXML_DB.GUIDCentraleTermica
        End If

        ' @@@@@@@@@@@@@@@@@@@ TASSELLO PER LA REVERSIBILITA @@@@@@@@@@@@@@@@@@@@@'
        Dim GuidNuovoIbrida As String = String.Empty
        Dim listaCentraliTermiche As Archivi.cl_CollezioneCentraleTermica

        'recupero la lista delle centrali termiche
        listaCentraliTermiche = Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive(Archivi.ClGlobal.prog)

        Dim GuidIbrida As String = String.Empty
        ' From here on this is the target central; every check and insertion below refers to it,
        ' not necessarily to the source generator's central.
        Dim centraleOriginale As Archivi.cl_CentraleTermica = pEdificio.CentraliTermiche.Find(GUIDCentrale)
        Dim giaPresentePdC_HP As Boolean = False
        Dim giaPresenteChHP As Boolean = False
        ' Presence of the categories is collected only when the target central's service is not C;
        ' otherwise both flags stay False for PermessaCategoria.
        If (centraleOriginale.Servizio <> Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C) Then GiaPresentiCategorie(giaPresentePdC_HP, giaPresenteChHP)
        ' The refusal returns before any GUID, record or file is created, so a refused copy leaves
        ' no trace.
        If Not Archivi.clGeneratoreBase_XML.PermessaCategoria(giaPresentePdC_HP, giaPresenteChHP, numeroGeneratori(), pTipologiaGenerazione, GeneratoreXML_DB.Categoria) Then
            Dim msg = String.Format("Centrale [{0}]: non è possibile inserire un altro generatore di questo tipo.", centraleOriginale.Nome)
            MsgBox(msg, MsgBoxStyle.Exclamation, "TERMOLOG")
            Exit Sub
        End If

        ' The central's generator list is loaded on demand, because the count check and the Add
        ' below need it.
        If centraleOriginale.generatori_DB Is Nothing Then centraleOriginale.Carica_INPUT_Generatori(pEdificio, pProgettoCorrente, pFolderTemp)

        ' An empty central accepts a copy. A non-empty one is refused when its heating or cooling
        ' system is Diretto; if the central serves both, the C result is the value tested.
        If centraleOriginale.generatori_DB.Count > 0 Then
            Dim esiste As Boolean = False
            If centraleOriginale.Serve_H Then esiste = centraleOriginale.Tipologia_SI_H(Archivi.ClGlobal.edificio) = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
            If centraleOriginale.Serve_C Then esiste = centraleOriginale.Tipologia_SI_C(Archivi.ClGlobal.edificio) = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
            If esiste Then
                MostraMessaggioDirettoMultiGeneratore(centraleOriginale.Nome)
                Exit Sub
            End If
        End If
        '----

        Dim NuovoGeneratoreXML As Archivi.clGeneratoreBase_XML = Nothing

        Dim NuovoGeneratoreXML_reversibile As Archivi.clGeneratoreBase_XML = Nothing

        '----

        'GUIDs
        Dim GUID_XML_Origine As String = GeneratoreXML_DB.GUID_XML
        ' Two fresh GUIDs: GUID_Str for the copy and Guid_Generatore_Ibrido for the partner copy,
        ' both used for the DB record and as the XML file key.
        Dim GUID_Str As String = System.Guid.NewGuid.ToString()
        Dim GuidIbrida_Str As String = String.Empty
        Dim Guid_Generatore_Ibrido As String = System.Guid.NewGuid.ToString()

        ' Reversible branch: it finds the target central's GuidIbrida, checks the linked hybrid
        ' central with the same Diretto rule, and then finds the partner record.
        If GeneratoreXML_DB.boolReversibile Then
            'Controllo se Centrale Reversibile
            For Each centrale As Archivi.cl_CentraleTermica In listaCentraliTermiche
                If centrale.Ibrida AndAlso centrale.GUID = GUIDCentrale Then
                    GuidIbrida = centrale.GuidIbrida
                    Exit For
                End If
            Next

            'Controllo se Generatore Reversibile
            For Each centrale As Archivi.cl_CentraleTermica In listaCentraliTermiche
                ' This is the hybrid central whose GUID equals the target's GuidIbrida; its GUID
                ' becomes GuidNuovoIbrida, where the partner copy is placed. If no central
                ' matches, GuidNuovoIbrida stays empty.
                If centrale.Ibrida AndAlso centrale.GUID = GuidIbrida Then

                    GuidNuovoIbrida = centrale.GUID
                    If centrale.generatori_DB Is Nothing Then centrale.Carica_INPUT_Generatori(pEdificio, pProgettoCorrente, pFolderTemp)

                    If centrale.generatori_DB.Count > 0 Then
                        Dim esiste As Boolean = False
                        If centrale.Serve_H Then esiste = centrale.Tipologia_SI_H(Archivi.ClGlobal.edificio) = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                        If centrale.Serve_C Then esiste = centrale.Tipologia_SI_C(Archivi.ClGlobal.edificio) = Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                        If esiste Then
                            MostraMessaggioDirettoMultiGeneratore(centraleOriginale.Nome)
                            Exit Sub
                        End If
                    End If
                    Exit For
                End If
            Next


            'Cerco generatore Reversibile
            For Each gen As Archivi.clGeneratore_DB In InfoListaGeneratori_DB
                If gen.ID = GeneratoreXML_DB.ID Then Continue For
                If gen.GUIDPDCReversibile = GeneratoreXML_DB.GUIDPDCReversibile Then
                    ultimoId = gen.ID
                    GeneratoreXML_DB_reversibile = gen
                    GuidIbrida_Str = gen.GUID_XML
                    Exit For
                End If
            Next

        End If

        '
        GeneratoreXML_DB.ID = 0
        ' The record takes the new GUID and the target central. Its priority is the target's
        ' generator count plus one, so the copy goes last; with two generators already there, it
        ' gets 3.
        GeneratoreXML_DB.GUID_XML = GUID_Str

        GeneratoreXML_DB.GUIDCentraleTermica = GUIDCentrale
        GeneratoreXML_DB.Priorita = InfoListaGeneratori_DB.FindByCentrale(GUIDCentrale).Count + 1

        If Not IsNothing(GeneratoreXML_DB_reversibile) Then
            ' The copied pair gets its own GUIDPDCReversibile, assigned below to the partner too,
            ' so it is not linked to the source pair.
            GeneratoreXML_DB.GUIDPDCReversibile = System.Guid.NewGuid.ToString()
        End If
        '
        GeneratoreXML_DB.writeOnDB(Nothing)

        'Genero Generatore Reversibile
        centraleOriginale.generatori_DB.Add(GeneratoreXML_DB)
        ' The ID is read after writeOnDB, having been set to 0 before it; this value selects the
        ' new generator when the tree reloads.
        Dim idNuovoGeneratore As Integer = GeneratoreXML_DB.ID
        '
        ' @@@@@@@@@@@@@@@@@@@ TASSELLO PER LA REVERSIBILITA @@@@@@@@@@@@@@@@@@@@@'
        'genero Nuovo Terminale Attuatore Reversibile
        If Not IsNothing(GeneratoreXML_DB_reversibile) Then
            ' The partner record gets the same re-keying, but with Guid_Generatore_Ibrido, the
            ' linked hybrid central and a priority at the end of that central.
            GeneratoreXML_DB_reversibile.ID = 0
            GeneratoreXML_DB_reversibile.GUID_XML = Guid_Generatore_Ibrido
            GeneratoreXML_DB_reversibile.GUIDCentraleTermica = GuidNuovoIbrida

            GeneratoreXML_DB_reversibile.Priorita = InfoListaGeneratori_DB.FindByCentrale(GuidNuovoIbrida).Count + 1 ' Ultima così serve in posizione alta
            'imposto come attuatore reversibile della pompa di calore il terminale creato per il Raffrescamento
            GeneratoreXML_DB_reversibile.GUIDPDCReversibile = GeneratoreXML_DB.GUIDPDCReversibile
            '
            GeneratoreXML_DB_reversibile.writeOnDB(Nothing)
            'Genero Generatore Reversibile
            pEdificio.CentraliTermiche.Find(GuidNuovoIbrida).generatori_DB.Add(GeneratoreXML_DB_reversibile)
            Dim idNuovoReversibile As Integer = GeneratoreXML_DB_reversibile.ID
        End If


        ' @@@@@@@@@@@@@@@@@@@ TASSELLO PER LA REVERSIBILITA @@@@@@@@@@@@@@@@@@@@@'
        ' Genero Generatore Reversibile 1°
        Select Case GeneratoreXML_DB.Categoria
            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                NuovoGeneratoreXML = New Archivi.clGeneratore_Gas_CombustibileFossile(pFolderTemp, GUIDCentrale, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC, 2000)
                CType(NuovoGeneratoreXML, Archivi.clGeneratore_Gas_CombustibileFossile).MetodoCalcolo_GeneratoreDiRelazione = pProgettoCorrente.MetodoDiCalcolo_2013
                CType(NuovoGeneratoreXML, Archivi.clGeneratore_Gas_CombustibileFossile).prospetto31_GeneratoreDiRelazione = (Not pEdificio.CENTRALIZZATO_ACS) And (pEdificio.CentraliTermiche.Find(GUIDCentrale).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                '
            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                NuovoGeneratoreXML = New Archivi.clGeneratore_Biomassa(pFolderTemp, GUIDCentrale, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC)
                CType(NuovoGeneratoreXML, Archivi.clGeneratore_Biomassa).MetodoCalcolo_GeneratoreDiRelazione = pProgettoCorrente.MetodoDiCalcolo_2013

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                NuovoGeneratoreXML = New Archivi.clPompaDiCalore(pFolderTemp, GUIDCentrale, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC)

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                NuovoGeneratoreXML = New Archivi.clPompaDiCalore(pFolderTemp, GUIDCentrale, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC)

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                NuovoGeneratoreXML = New Archivi.clCogeneratori(pFolderTemp, GUIDCentrale, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC)

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                NuovoGeneratoreXML = New Archivi.clTeleriscaldamento(pFolderTemp, GUIDCentrale, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC)

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                NuovoGeneratoreXML = New Archivi.clGeneratore_EnergiaElettrica(pFolderTemp, GUIDCentrale, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC)

        End Select
        'Genero Generatore Reversibile 2° e concludo
        If Not IsNothing(GeneratoreXML_DB_reversibile) Then
            ' A partner XML object is built only for the two heat pump categories, with service C
            ' in the linked hybrid central.
            Select Case GeneratoreXML_DB_reversibile.Categoria
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    NuovoGeneratoreXML_reversibile = New Archivi.clPompaDiCalore(pFolderTemp, GuidNuovoIbrida, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                    NuovoGeneratoreXML_reversibile = New Archivi.clPompaDiCalore(pFolderTemp, GuidNuovoIbrida, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
            End Select
        End If

        ' @@@@@@@@@@@@@@@@@@@ TASSELLO PER LA REVERSIBILITA @@@@@@@@@@@@@@@@@@@@@'
        NuovoGeneratoreXML.CaricaDaXML(GUID_XML_Origine, GUIDCentrale)
        NuovoGeneratoreXML.GUID_XML = GUID_Str
        '
        If NuovoGeneratoreXML.boolHoAccumulo_2013 Then
            Dim acc As Archivi.cl_Accumulo = pEdificio.Accumuli.Find(NuovoGeneratoreXML.GUID_ACCUMULO_2013)
            If acc IsNot Nothing Then
                acc = acc.Clone
                acc.GUID = System.Guid.NewGuid.ToString
                NuovoGeneratoreXML.GUID_ACCUMULO_2013 = acc.GUID
                '
                centraleOriginale = pEdificio.CentraliTermiche.Find(GUIDCentrale)
                acc.GUID_SI_H = centraleOriginale.GUID_SI_H
                acc.GUID_SI_W = centraleOriginale.GUID_SI_W
                acc.GUID_SI_C = centraleOriginale.GUID_SI_C
                acc.GUIDCentrale = GUIDCentrale
                pEdificio.Accumuli.Add(acc)
            End If
        End If
        '
        NuovoGeneratoreXML.SalvaXML(GUID_Str)
        ''Genero Generatore Reversibile XML
        centraleOriginale.generatori_XML.Add(NuovoGeneratoreXML)

        ''Genero Generatore Reversibile 2° Metodo e concludo
        If Not IsNothing(GeneratoreXML_DB_reversibile) Then
            ' The partner XML follows the same steps: load from the partner's file, re-key, clone
            ' its storage for the hybrid central, save and add it to that central.
            NuovoGeneratoreXML_reversibile.CaricaDaXML(GuidIbrida_Str, GuidNuovoIbrida)
            NuovoGeneratoreXML_reversibile.GUID_XML = Guid_Generatore_Ibrido
            ''
            If NuovoGeneratoreXML_reversibile.boolHoAccumulo_2013 Then
                Dim acc As Archivi.cl_Accumulo = pEdificio.Accumuli.Find(NuovoGeneratoreXML_reversibile.GUID_ACCUMULO_2013)
                If acc IsNot Nothing Then
                    acc = acc.Clone
                    acc.GUID = System.Guid.NewGuid.ToString
                    NuovoGeneratoreXML_reversibile.GUID_ACCUMULO_2013 = acc.GUID
                    '
                    centraleOriginale = pEdificio.CentraliTermiche.Find(GuidNuovoIbrida)
                    acc.GUID_SI_H = centraleOriginale.GUID_SI_H
                    acc.GUID_SI_W = centraleOriginale.GUID_SI_W
                    acc.GUID_SI_C = centraleOriginale.GUID_SI_C
                    acc.GUIDCentrale = GuidNuovoIbrida
                    pEdificio.Accumuli.Add(acc)
                End If
            End If
            ''
            NuovoGeneratoreXML_reversibile.SalvaXML(Guid_Generatore_Ibrido)
            ''
            pEdificio.CentraliTermiche.Find(GuidNuovoIbrida).generatori_XML.Add(NuovoGeneratoreXML_reversibile)
        End If

        ' The tree is reloaded and the new generator, found by its DB ID, is selected.
        CaricaeMostra_GeneratoriEsistenti(idNuovoGeneratore)
    End Sub

    ''' <summary>
    ''' Copies generator ID_DB into other centrals. The current central (pGUIDCentraleTermica) must
    ''' exist, and another active central must be similar according to CentraliSimili. With none, a
    ''' message names the service and system typology to create. Otherwise the user picks centrals
    ''' and Duplica runs once for each.
    ''' </summary>
    Public Sub Copia(ByVal ID_DB As Integer)

        Dim centrale As Archivi.cl_CentraleTermica = pEdificio.CentraliTermiche.Find(pGUIDCentraleTermica)
        If centrale Is Nothing Then Exit Sub
        Dim trovato As Boolean = False

        For Each c In pEdificio.Get_CentraliTermiche_Attive(pProgettoCorrente)
            If c.GUID = centrale.GUID Then Continue For
            trovato = Archivi.cl_CentraleTermica.CentraliSimili(centrale, c, pEdificio)
            If trovato Then Exit For
        Next

        If Not trovato Then
            Dim tipo = String.Empty
            ' The typology text joins heating and cooling as "H-type/C-type" when both are served.
            ' A central serving only ACS replaces it with the ACS typology.
            If centrale.Serve_H Then tipo &= Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(centrale.Tipologia_SI_H(pEdificio))
            If centrale.Serve_C Then
                If Not String.IsNullOrEmpty(tipo) Then tipo &= "/"
                tipo &= Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(centrale.Tipologia_SI_C(pEdificio))
            End If
            If centrale.Serve_SoloW Then tipo = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(centrale.Tipologia_SI_W(pEdificio))
            Dim msg As String = "Non ci sono sistemi di generazione simili a '{0}' in cui poter copiare il generatore selezionato." & vbCrLf & vbCrLf & "Crea prima una centrale di '{1}' con sistema impiantistico '{2}' e poi riprova."
            MsgBox(String.Format(msg, centrale.Nome, Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(centrale.Servizio), tipo), MsgBoxStyle.Exclamation, "TERMOLOG")
            Exit Sub
        Else
            Dim centraliSel As List(Of String)

            Using f As New frmSelezioneCentrali(True, centrale.GUID, True)
                ' The selection is read inside the Using block, before the form is disposed; any
                ' result other than OK cancels the copy.
                If f.ShowDialog() <> DialogResult.OK Then Exit Sub
                centraliSel = f.CentraliSelezionate
            End Using

            If centraliSel Is Nothing OrElse centraliSel.Count = 0 Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            ' Each Duplica call handles its own refusals with a message and Exit Sub, and its
            ' errors with its own handler, so the loop goes on to the next selected central.
            For Each guid In centraliSel
                Duplica(ID_DB, guid, False)
            Next
            ' The tree is reloaded on the source ID_DB, not on a copy, so the source generator
            ' stays selected.
            CaricaeMostra_GeneratoriEsistenti(ID_DB)
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected generator node one place up in the tree. A storage node has Tag "A", so
    ''' the Integer conversion fails, is skipped, and IDDestra stays 0, which exits. Only the node
    ''' order changes here; pModificato records it.
    ''' </summary>
    Public Sub SpostaSU()

        On Error Resume Next

        Dim IDDestra As Integer
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        IDDestra = AdvTree1.SelectedNode.Tag
        If IDDestra <= 0 Then Exit Sub
        If numeroGeneratori() <= 1 Then Exit Sub

        ' On the first node PrevNode is Nothing, so this line fails, IDSinistra stays 0 and the
        ' method exits.
        Dim IDSinistra As Integer = AdvTree1.SelectedNode.PrevNode.Tag
        If IDSinistra = 0 Then Exit Sub

        Dim nodo As DevComponents.AdvTree.Node = AdvTree1.SelectedNode
        Dim posizioneOriginale = AdvTree1.SelectedNode.PrevNode.Index
        ' Example: the selected node is at index 2 and the previous one at 1. After Remove,
        ' inserting at 1 gives the order [0, selected, old 1]. Generator nodes are taken to be
        ' children of the first root node.
        AdvTree1.SelectedNode.Remove()

        AdvTree1.Nodes(0).Nodes.Insert(posizioneOriginale, nodo)
        AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(posizioneOriginale)
        pModificato = True
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        SpostaSU()
    End Sub

    ''' <summary>
    ''' Moves the selected generator node one place down, with the same guards as SpostaSU. On the
    ''' last node NextNode is Nothing, so IDSinistra stays 0 and the method exits.
    ''' </summary>
    Public Sub SpostaGIU()

        On Error Resume Next

        Dim IDDestra As Integer
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        IDDestra = AdvTree1.SelectedNode.Tag
        If IDDestra <= 0 Then Exit Sub
        If numeroGeneratori() <= 1 Then Exit Sub

        Dim IDSinistra As Integer = AdvTree1.SelectedNode.NextNode.Tag
        If IDSinistra = 0 Then Exit Sub

        Dim nodo As DevComponents.AdvTree.Node = AdvTree1.SelectedNode
        Dim posizioneOriginale = AdvTree1.SelectedNode.NextNode.Index
        ' Example: the selected node is at index 1 and the next at 2. After Remove the next node
        ' moves to 1, and inserting at 2 gives [0, old 2, selected].
        AdvTree1.SelectedNode.Remove()

        AdvTree1.Nodes(0).Nodes.Insert(posizioneOriginale, nodo)
        AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(posizioneOriginale)
        pModificato = True

    End Sub

    ''' <summary>
    ''' Returns True when the requested change is allowed. SUL_NUOVO blocks a new generator when the
    ''' only existing one is TELERISCALDAMENTO. CAMBIAMENTO_PRIORITA checks the chosen priority
    ''' index against the categories present. When silente is True no message is shown.
    ''' </summary>
    Private Function ControlloCategorieVietate(perche As E_CONTROLLO_CATEGORIE_VIETATE, Optional silente As Boolean = False) As Boolean

        On Error Resume Next

        ' While loading, a non-silent call is allowed without checks; a silent call still runs
        ' them.
        If pStoCaricando AndAlso Not silente Then Return True

        Dim indice As Integer
        Select Case perche

            Case E_CONTROLLO_CATEGORIE_VIETATE.SUL_NUOVO

                'inibisco aggiungi nuovo se posso inserire solo un terminale
                If numeroGeneratori() = 1 Then
                    If InfoListaGeneratori_DB(0).Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO Then
                        If Not silente Then MsgBox(My.Resources.Il_generatore_presente_è_di_ca, MsgBoxStyle.Information, "TERMOLOG")
                        Return False
                    End If
                End If

                Return True

            Case E_CONTROLLO_CATEGORIE_VIETATE.CAMBIAMENTO_PRIORITA

                'Se il numero totale di generatori presenti nella tipologia di generatori (o centrale di produzione ACS) è pari a uno il Combobox Priorita non deve essere né visibile né abilitato.
                If numeroGeneratori() = 1 Then Return True
                'Determino indice Generatore
                Select Case ExpandablePanelServizioSI.Visible
                    Case True
                        indice = cmbPrioritàCT.SelectedIndex
                    Case False
                        If ExpandablePanelGeneratori.Visible Then
                            indice = cmbPriorità.SelectedIndex
                        End If
                End Select
                'Controllo se posso inserire un generatore come primo.
                Select Case indice
                    ' Index 0 is refused if any generator is TELERISCALDAMENTO. Index 1 is refused
                    ' when both a GENERATORE_A_BIOMASSA and a gas or fossil generator exist. Any
                    ' other index reaches the end of the function, which returns False, the
                    ' Boolean default.
                    Case 0
                        For Each gen In InfoListaGeneratori_DB
                            If gen.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO Then

                                If Not silente Then MsgBox(My.Resources.Sono_presenti_uno_o_più_genera, MsgBoxStyle.Information, "TERMOLOG")
                                Return False
                            End If
                        Next
                        Return True
                    Case 1
                        'L’opzione che affida la priorità a Pompa di calore e a geotermico o Solare Termico non deve essere accessibile se si ha un Caldaia alimentata a combustibili fossili

                        Dim esistePDC As Boolean = False
                        Dim esisteCaldaia As Boolean = False

                        For Each gen In InfoListaGeneratori_DB
                            If gen.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA Then
                                esistePDC = True
                            Else
                                If gen.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then
                                    esisteCaldaia = True
                                Else
                                End If
                            End If
                        Next
                        If esistePDC And esisteCaldaia Then
                            If Not silente Then MsgBox(My.Resources.Non_è_permesso_utilizzare_gene, MsgBoxStyle.Information, "TERMOLOG")
                            Return False
                        End If

                        Return True
                End Select
        End Select
    End Function
    ''' <summary>
    ''' Shows the distribution controls only when the building centralises the service chosen in
    ''' cmb2014_Servizio. Every combination that includes heating uses the heating flag. An index
    ''' outside 0 to 5, such as -1 with nothing selected, leaves them hidden.
    ''' </summary>
    Private Sub MostraNascondiRipartizione()

        On Error Resume Next

        pRipartizioneVisibile = False
        Dim disponibile4 As Boolean = False
        '
        Select Case cmb2014_Servizio.SelectedIndex
            Case 0                      'Solo Riscaldamento
                pRipartizioneVisibile = pEdificio.CENTRALIZZATO_Riscaldamento
            Case 1                      'Solo ACS
                pRipartizioneVisibile = pEdificio.CENTRALIZZATO_ACS
            Case 2                      'Riscaldamento & ACS
                pRipartizioneVisibile = pEdificio.CENTRALIZZATO_Riscaldamento
            Case 3                      'Solo Raffrescamento
                pRipartizioneVisibile = pEdificio.CENTRALIZZATO_Raffrescamento
            Case 4                      'Riscaldamento & Raffrescamento
                pRipartizioneVisibile = pEdificio.CENTRALIZZATO_Riscaldamento
            Case 5                      'Riscaldamento & Raffrescamento & ACS
                pRipartizioneVisibile = pEdificio.CENTRALIZZATO_Riscaldamento
        End Select
        chkRipartisciImpianto.Visible = pRipartizioneVisibile
        cmbRipartizionePotenze.Visible = pRipartizioneVisibile
        lblValoreRipartizionePotenze.Visible = pRipartizioneVisibile
        '
        PanelRipartizione.Visible = pRipartizioneVisibile

    End Sub

    ''' <summary>
    ''' Shows the single-generator message for a central on a Diretto system. The OK button is
    ''' relabelled, and pressing it opens FAQ 1688 through Strumenti.Programma.LanciaFAQ.
    ''' </summary>
    Private Sub MostraMessaggioDirettoMultiGeneratore(ByVal centrale As String)

        On Error Resume Next

        Dim testo As String = String.Format("Centrale [{0}]: una centrale collegata a un sistema ad aria non può avere più di un generatore al suo interno. Se si tratta di <b>generatori distinti con caratteristiche differenti</b> puoi creare <b>diversi sistemi impiantistici di tipo diretto e diverse centrali</b>, ciascuna con all’interno un solo generatore. In alternativa puoi fare un solo sistema impiantistico e creare una sola centrale ed un solo generatore la cui potenza è la somma delle potenze dei generatori presenti.", centrale)

        Using f As New RensaTra.Controlli.LogicalMsgBox(testo, RensaTra.Controlli.LogicalMsgBox.TIPO.Asso)
            f.BottoneOKText = "Guarda il video per maggiori dettagli"
            If f.ShowDialog(Me) = DialogResult.OK Then Strumenti.Programma.LanciaFAQ(1688)
        End Using

    End Sub

    ''' <summary>
    ''' Explains that differing heating and cooling typologies rule out a reversible setup. With
    ''' domanda True it appends a question and returns whether the user chose the first button.
    ''' Otherwise it shows an OK-only box and returns True.
    ''' </summary>
    Private Function MostraMessaggioTipologieDiverseHC(ByVal tipoH As Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico,
                                                  ByVal tipoC As Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico, ByVal domanda As Boolean) As Boolean
        On Error Resume Next

        Dim testo As String = "La centrale è collegata ad un <b>sistema sistema di riscaldamento</b> di tipo <b>{0}</b> e a un <b>sistema sistema di raffrescamento</b> di tipo <b>{1}</b>. La configurazione <b>non può quindi essere definita come reversibile</b>. Controlla e correggi. Crea nel caso una centrale differente per ciascun servizio."
        testo = String.Format(testo, Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(tipoH),
                                      Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(tipoC))
        If domanda Then
            testo = testo & vbCrLf & My.Resources._Vuoi_proseguire
            Using f As New RensaTra.Controlli.LogicalMsgBox(testo, My.Resources.SI, My.Resources.NO, RensaTra.Controlli.LogicalMsgBox.TIPO.Asso)
                Return f.ShowDialog(Me) = DialogResult.OK
            End Using
        Else
            Using f As New RensaTra.Controlli.LogicalMsgBox(testo, RensaTra.Controlli.LogicalMsgBox.TIPO.Asso)
                f.SoloOk()
                f.ShowDialog(Me)
                Return True
            End Using
        End If

    End Function

    ''' <summary>
    ''' Same pattern as MostraMessaggioTipologieDiverseHC: with domanda True it returns the user's
    ''' answer, otherwise it returns True after an OK-only notice about air systems and ACS.
    ''' </summary>
    Private Function MostraMessaggioDirettoConACS(ByVal domanda As Boolean) As Boolean

        On Error Resume Next

        Dim testo As String = "La centrale è collegata ad almeno un <b>sistema ad aria</b>. La configurazione <b>non può quindi servire anche l’ACS</b>. Controlla e correggi. Crea nel caso una centrale  differente per l’ACS."
        If domanda Then
            testo = testo & vbCrLf & My.Resources._Vuoi_proseguire
            Using f As New RensaTra.Controlli.LogicalMsgBox(testo, My.Resources.SI, My.Resources.NO, RensaTra.Controlli.LogicalMsgBox.TIPO.Asso)
                Return f.ShowDialog(Me) = DialogResult.OK
            End Using
        Else
            Using f As New RensaTra.Controlli.LogicalMsgBox(testo, RensaTra.Controlli.LogicalMsgBox.TIPO.Asso)
                f.SoloOk()
                f.ShowDialog(Me)
                Return True
            End Using
        End If

    End Function

    Private Sub AdvTree1_KeyDown(sender As Object, e As KeyEventArgs) Handles AdvTree1.KeyDown
        ' Delete and Cancel run the menu item's click handler, so deleting from the keyboard goes
        ' through the same code as the menu.
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Cancel Then EliminaToolStripMenuItem.PerformClick()
    End Sub
End Class
