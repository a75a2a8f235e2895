' Fills AdvTree1 with the current thermal plant as one root node and, under it, one node per
' existing generator read from the project database. It also shows or hides the priority controls.
' CaricaeMostra_GeneratoriEsistenti_2014 adds the root through Nodo_MostraCentrale first, because
' Carica_GeneratoreEsistente_NoInfoFunzionamento attaches every generator under AdvTree1.Nodes(0).
' For a hybrid plant, the paired plant's generators are merged into the shared
' InfoListaGeneratori_DB list and shown with the paired plant's service. KillLastGen deletes a new
' generator's XML file and database row, and ImportaDaArchivio fills a generator XML from archive
' data by category and saves it.
Imports Syncfusion.Grid
Imports Syncfusion.Windows.Forms
Imports System.Deployment.Application
Imports System.Xml.Serialization
Imports System.IO
Imports RensaTra.Arrays
Imports RensaTra.stringhe
Imports System.Drawing.Printing
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.GridExcelConverter
Imports RensaTra.Costanti
Imports devDept.Eyeshot
Imports RensaTra
Imports devDept.Geometry
Imports devDept.Graphics
Imports Syncfusion.Tools.Windows
Imports Syncfusion.Windows.Forms.Diagram
Imports DevComponents.AdvTree

Partial Public Class ctrGestioneGeneratori
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Carica la lista degli generatori desiderati
    ''' </summary>
    ''' <remarks></remarks>

    'GENERATORE_XML***************
    'GENERATORE_XML***************
    ''' <summary>
    ''' Carica gli impianti in base al cambio della centrale termica
    ''' </summary>
    ''' <remarks>2014</remarks>
    Private Sub CaricaeMostra_GeneratoriEsistenti_2014(ByVal id_Generatore As Integer)
        'CARICA PARAMETRI GENERATORI**********************

        On Error Resume Next

        ' Passed only for reversible heat pumps of the main plant, and set only in the hybrid
        ' branch: HW when either plant serves hot water, otherwise H.
        Dim tipoImpiantoElettrico As Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
        Dim errStr As New List(Of String)
        'Carico centrale

        Nodo_MostraCentrale(pCentrale)

        Dim servizio As Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
        servizio = pCentrale.Servizio


        'CARICA GENERATORI ESISTENTI*******************

        InfoListaGeneratori_DB = New Archivi.clCollezioneGeneratore_DB(pFolderTemp, pCentrale.GUID)

        ' Loads the generators whose plant GUID is pCentrale.GUID into the form-level list, which
        ' the visibility checks at the end of this method also read.
        InfoListaGeneratori_DB.RetrieveFromDB_2013(pProgettoCorrente, Nothing)

        ' Starts as the main plant's service and becomes the paired plant's service when hybrid,
        ' so the paired plant's generators are labelled with their own service.
        Dim ServizioCentraleTermicaSelezionata = servizio
        If pCentrale.Ibrida Then
            Dim ct_ibrido = pEdificio.CentraliTermiche.Find(pCentrale.GuidIbrida)
            ServizioCentraleTermicaSelezionata = ct_ibrido.Servizio

            Dim infoGeneratori As New Archivi.clCollezioneGeneratore_DB(pFolderTemp, ct_ibrido.GUID)
            infoGeneratori.RetrieveFromDB_2013(pProgettoCorrente, Nothing)
            ' Merging puts both plants' generators into one loop and one count. For example, 1 own
            ' and 1 paired generator give Count = 2.
            InfoListaGeneratori_DB.AddRange(infoGeneratori)
            If pCentrale.Serve_W OrElse ct_ibrido.Serve_W Then
                tipoImpiantoElettrico = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
            Else
                tipoImpiantoElettrico = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
            End If
        End If

        Dim i As Integer
        If InfoListaGeneratori_DB.Count > 0 Then

            ' i is the 1-based position of the generator in the merged list and is passed on as n.
            For Each infoGen_DBItem In InfoListaGeneratori_DB
                i = i + 1

                'SE GENERATORE DELLA CT PRINCIPALE
                If infoGen_DBItem.GUIDCentraleTermica = pCentrale.GUID Then
                    ' A main-plant generator with a reversible heat-pump GUID and the reversible
                    ' flag set gets the combined H/HW service instead of its plant's own service.
                    If infoGen_DBItem.GUIDPDCReversibile <> "" AndAlso infoGen_DBItem.boolReversibile Then
                        Carica_GeneratoreEsistente_NoInfoFunzionamento(i, infoGen_DBItem, tipoImpiantoElettrico)
                    Else
                        Carica_GeneratoreEsistente_NoInfoFunzionamento(i, infoGen_DBItem, servizio)
                    End If
                Else  'se muni per caclo inrvntnre individuale
                    ' Paired-plant generators use the paired service, and reversible ones are
                    ' passed with nascondi = True, so their node is added but not visible.
                    If infoGen_DBItem.GUIDPDCReversibile <> "" AndAlso infoGen_DBItem.boolReversibile Then
                        Carica_GeneratoreEsistente_NoInfoFunzionamento(i, infoGen_DBItem, ServizioCentraleTermicaSelezionata, True)
                    Else
                        Carica_GeneratoreEsistente_NoInfoFunzionamento(i, infoGen_DBItem, ServizioCentraleTermicaSelezionata)
                    End If
                End If
            Next

        End If

        'VISIBILITA Generatore *****************


        cmbPrioritàCT.Visible = (InfoListaGeneratori_DB.Count > 1) AndAlso Not pCentrale.Ibrida
        ' The three controls appear only with at least two generators in a non-hybrid plant. Two
        ' generators in a hybrid plant still hide them.
        LabelFunz.Visible = (InfoListaGeneratori_DB.Count > 1) AndAlso Not pCentrale.Ibrida
        tipGeneratori2.Visible = (InfoListaGeneratori_DB.Count > 1) AndAlso Not pCentrale.Ibrida

    End Sub

    ''' <summary>
    ''' Crea un nodo per mostrare la centrale termica presa in ingresso
    ''' </summary>
    ''' <param name="CT"></param>
    ''' <remarks></remarks>
    Private Sub Nodo_MostraCentrale(ByVal CT As Archivi.cl_CentraleTermica)
        ' With On Error Resume Next, a failing statement is skipped and execution continues with
        ' the next one.
        On Error Resume Next
        If CT Is Nothing Then
            Exit Sub
        End If
        'Creo un nodo per mostrare la Centrale Termica sull'Advtree

        Dim nd As New DevComponents.AdvTree.Node
        nd.Text = CT.Nome
        nd.Name = CT.GUID
        ' The root node's Tag is 0, generator nodes carry the generator ID as text, and
        ' accumulator nodes carry "A", so the Tag tells the three node kinds apart.
        nd.Tag = 0
        nd.Style = pStileSenzabold
        ' Generators are later attached under Nodes(0), so this node has to be the tree's first
        ' root.
        AdvTree1.Nodes.Add(nd)
    End Sub

    ''' <summary>
    ''' Carica tutti i dati relativi al generatore dei files di configurazione senza popolare info_funz. Il parametro 'n' è il numero del generatore che verrà utilizzato come padre per caricare l'info di funz.
    ''' Viene chiamata e all'apertura del programma e al click su un generatore nella treeview obliqua.
    ''' </summary>
    ''' <param name="infoGen"></param>
    ''' <remarks></remarks>
    Private Sub Carica_GeneratoreEsistente_NoInfoFunzionamento(ByVal n As Integer, ByVal infoGen As Archivi.clGeneratore_DB, ByVal Servizio As Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, Optional ByVal nascondi As Boolean = False)
        On Error Resume Next

        Dim nodoCT As DevComponents.AdvTree.Node
        Dim nodoGeneratore As DevComponents.AdvTree.Node
        Dim cli As DevComponents.AdvTree.Cell

        ' The plant node created by Nodo_MostraCentrale becomes the parent of every generator
        ' node.
        nodoCT = AdvTree1.Nodes(0)
        nodoCT.ContextMenu = ContextMenuStrip1

        nodoGeneratore = New DevComponents.AdvTree.Node
        nodoGeneratore.Text = infoGen.NomeGeneratore.ToString
        nodoGeneratore.Tag = infoGen.ID.ToString
        nodoGeneratore.Name = infoGen.GUID_XML
        ' DataKeyString holds the service as text: "2" for HW, "0" for H, and for any other value
        ' the enum converted to a string.
        Select Case Servizio
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                nodoGeneratore.DataKeyString = "2"
            Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                nodoGeneratore.DataKeyString = "0"
            Case Else
                nodoGeneratore.DataKeyString = Servizio
        End Select


        ' A hidden node is still added to the tree, just not shown.
        nodoGeneratore.Visible = Not nascondi
        nodoGeneratore.ContextMenu = ContextMenuStrip1


        'Inserisce la prima cella con il nome della categoria
        cli = New DevComponents.AdvTree.Cell()
        ' The category text depends on the service as well as on the category.
        cli.Text = Archivi.clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(infoGen.Categoria, Servizio)
        nodoGeneratore.Cells.Add(cli)

        'Inserisce la seconda cella col nome della gestione
        cli = New DevComponents.AdvTree.Cell(Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(Servizio))
        nodoGeneratore.Cells.Add(cli)

        'Inserisce Seconda cella "Impianti solari"
        cli = New DevComponents.AdvTree.Cell()
        ' The third cell is added empty.
        nodoGeneratore.Cells.Add(cli)


        ' An accumulator child node is added only in improvement-intervention mode, when the
        ' generator XML declares an accumulator and pEdificio.Accumuli finds it by GUID.
        If pBoolInterventoMigliorativo Then
            Dim g = infoGen.GetGeneratoreXML(pProgettoCorrente)
            If g.boolHoAccumulo_2013 Then
                Dim accumulo As Archivi.cl_Accumulo = pEdificio.Accumuli.Find(g.GUID_ACCUMULO_2013)
                If accumulo IsNot Nothing Then
                    Dim nodoAcc As New DevComponents.AdvTree.Node
                    nodoAcc.Text = accumulo.Nome
                    nodoAcc.Tag = "A"
                    nodoAcc.Name = accumulo.GUID
                    nodoAcc.Image = Archivi.My.Resources.Resources.accumulo_16
                    nodoAcc.Selectable = True
                    nodoGeneratore.Nodes.Add(nodoAcc)
                    nodoGeneratore.Expand()
                End If
            End If
            g = Nothing
        End If


        ' The node is attached only after its cells and any accumulator child are built.
        nodoCT.Nodes.Add(nodoGeneratore)
    End Sub

    ''' <summary>
    ''' Cancella l'ultimo generatore e tutti i rispettivi dati dalla tabella Generatore_eliminato. Utilizzato nella self box e anche nel caso di p.dc generico.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub KillLastGen()
        On Error Resume Next
        ' Nothing is deleted unless KillOnCancel is True.
        If KillOnCancel = False Then Exit Sub
        'KillOnCancel diventa true ss non è riuscio ad eliinare correttamente la
        'tabelella in provinciali.databse, in tal caso il xml rimane in temp, con cancel però riesco
        'ad eliminare bene.
        Dim gen As String = IO.Path.Combine(pFolderTemp, NuovoGen_guid_xml)
        ' The XML file for the new generator is named by its GUID inside the temp folder.
        If IO.File.Exists(gen) Then
            IO.File.Delete(gen)
        End If

        ' The database row with the same GUID is removed from the current relation database, so
        ' the file and the record go together.
        Archivi.clCollezioneGeneratore_DB.deleteFromDB(NuovoGen_guid_xml, Strumenti.Programma.Nome_dbRelazioneCorrente(pFolderTemp))
    End Sub

    Private Sub ImportaDaArchivio(ByVal idGen As Integer, ByVal categoria As Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE, ByVal raffrescamento As Boolean, ByVal generatoreXML As Archivi.clGeneratoreBase_XML, ByVal anno As Integer, ByVal guidxml As String, ByVal thetacutoff As Double)
        On Error Resume Next

        Dim fpn, fpr, kem As Single

        ' With idGen zero or negative, nothing is imported and nothing is saved.
        If idGen > 0 Then

            Select Case categoria
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    ' The biomass and gas-boiler imports receive the fixed arguments 80, 70 and 1
                    ' together with the project's calculation method.
                    Archivi.Elementi.Generatore.ImportaDaArchivio_Biomassa(generatoreXML, idGen, pProgettoCorrente.MetodoDiCalcolo_2013, 80, 70, 1)
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    Archivi.Elementi.Generatore.ImportaDaArchivio_Caldaia(generatoreXML, idGen, pProgettoCorrente.MetodoDiCalcolo_2013, 80, 70, 1)
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                    ' Both heat-pump categories use the same import, split only by cooling or
                    ' heating, and both pass thetacutoff.
                    If raffrescamento Then
                        Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Raffrescamento(generatoreXML, idGen, thetacutoff)
                    Else
                        Archivi.Elementi.Generatore.ImportaDaArchivio_PompaCalore_Riscaldamento(generatoreXML, idGen, thetacutoff)
                    End If
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.teleriscaldamento
                    ' fpn, fpr and kem start at 0 as Single values, and whatever the import leaves
                    ' in them is copied into Archivi.ClGlobal.prog.
                    Archivi.Elementi.Generatore.ImportaDaArchivio_Teleriscaldamento(generatoreXML, idGen, fpn, fpr, kem)
                    Archivi.ClGlobal.prog.fpren_TeleRisc_Off = fpn
                    Archivi.ClGlobal.prog.fpnren_TeleRisc_Off = fpr
                    Archivi.ClGlobal.prog.kem = kem
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                    Archivi.Elementi.Generatore.ImportaDaArchivio_EnergiaElettrica(generatoreXML, idGen)
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                    Archivi.Elementi.Generatore.ImportaDaArchivio_Cogeneratore(generatoreXML, idGen)
            End Select

            If Not anno > 0 Then
                anno = Now.Year
            End If

            ' The XML is saved under guidxml for every category, including ones not matched above,
            ' which are saved without any import.
            generatoreXML.SalvaXML(guidxml)

        End If


    End Sub

End Class
