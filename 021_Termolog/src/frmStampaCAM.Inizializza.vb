' Sets up the CAM print form: it fills default criterion descriptions, builds a navigation tree
' and shows or hides controls depending on whether the form was opened in asseverazione mode. The
' constructor runs the setup steps in a fixed order, and errors do not stop it. The tree has a
' general-data node, a criteria node with one child per criterion and a print node. Each criterion
' child's icon shows whether its slot in arrDescrizioni holds text. Criterion indices 0–8 link the
' tree, arrDescrizioni and arrDescrizioniDefault.
Imports System.IO
Imports TERMOLOG.WordProcessor.Helper
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports RensaTra
Imports RensaTra.helper.strings
Imports RensaTra.helper.validation
Imports RensaTra.helper.uiControls
Imports TERMOLOG.Utility.helperVB
Imports TERMOLOG.Solare

Partial Public Class frmStampaCAM
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' An upper bound of 8 gives nine slots, one per criterion value 0–8 in nodiCriteri. The
    ''' default array below uses the same order.
    ''' </summary>
    Public arrDescrizioni(8) As String
    Public arrDescrizioniDefault(8) As String
    ''' <summary>
    ''' An upper bound of 7 gives eight chapter flags, and the constructor sets every one to True.
    ''' The bound of 10 for arrAllegati gives eleven attachment flags.
    ''' </summary>
    Public arrCapitoli(7) As Boolean
    Public arrAllegati(10) As Boolean

    Public listaAllegatiAgg As New List(Of String)


    Private nodiPadre As New Dictionary(Of String, Dictionary(Of String, Byte))
    Private nodiCriteri As New Dictionary(Of String, Byte)

    ''' <summary>
    ''' The string collection is the standard WinForms autocomplete source. The dictionary is keyed
    ''' by String and holds clAnagrafica records.
    ''' </summary>
    Private autocompleteAnagrafiche As New AutoCompleteStringCollection()
    Private dictAnagrafiche As New Dictionary(Of String, clAnagrafica)


    Sub New(ByVal asseverazione As Boolean)

        ' This call is required by the designer.
        InitializeComponent()
        ' With On Error Resume Next, any failing step below is skipped and the next one still
        ' runs, so the form can open with partly initialised state.
        On Error Resume Next

        ' Add any initialization after the InitializeComponent() call.
        Me.asseverazione = asseverazione
        Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        AdvTree1.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells

        ' arrCapitoli.Count is 8, so the loop covers indices 0 to 7.
        For i = 0 To arrCapitoli.Count - 1

            arrCapitoli(i) = True

        Next

        ' Order matters. The tree built inside inizializzaControlli picks each criterion icon from
        ' arrDescrizioni, so anything that fills that array must run before that call.
        inizializzaArrayDescDef()
        CaricaXML()
        inizializzaControlli()
        inizializzaAutocomplete()
        leggiArrayCapAll()

    End Sub
    Private Sub inizializzaArrayDescDef()
        ' Each index here equals the Byte value given to the same criterion in nodiCriteri. For
        ' example, 6 is acoustic comfort in both.
        arrDescrizioniDefault(0) = CaricaDescrizioneDaXML("Prestazione_energetica_-_DM_Requisiti_Minimi")
        arrDescrizioniDefault(1) = CaricaDescrizioneDaXML("Prestazione_energetica_-_Temperatura_operante_estiva")
        arrDescrizioniDefault(2) = CaricaDescrizioneDaXML("Approvvigionamento_energetico")
        arrDescrizioniDefault(3) = CaricaDescrizioneDaXML("Illuminazione_naturale")
        arrDescrizioniDefault(4) = CaricaDescrizioneDaXML("Areazione_naturale_e_ventilazione_meccanica_controllata")
        arrDescrizioniDefault(5) = CaricaDescrizioneDaXML("Dispositivi_di_protezione_solare")
        arrDescrizioniDefault(6) = CaricaDescrizioneDaXML("Comfort_acustico")
        arrDescrizioniDefault(7) = CaricaDescrizioneDaXML("Comfort_termo-igrometrico")
        arrDescrizioniDefault(8) = CaricaDescrizioneDaXML("Disassemblabilità_-_Materia_recuperata_o_riciclata")
    End Sub
    Private Function caricaDescrizionedaXLS(ByVal titolo As String) As String

        Dim tableDescrizioni As DataTable = Nothing
        ' The workbook is read from the program's INI folder, from the sheet named DescrizioniCAM.
        Dim filePath As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "DescrizioniDefaultCAM.xls")
        If File.Exists(filePath) Then
            tableDescrizioni = RensaTra.Excel.CSVReader.Excel_toTable(filePath, "DescrizioniCAM", True)
        End If

        ' If the file is missing or no table comes back, the result is an empty string.
        If tableDescrizioni Is Nothing Then Return String.Empty

        ' Single quotes are doubled for the DataTable filter syntax. For example, a title d'aria
        ' becomes Titolo = 'd''aria'.
        Dim rightRows = tableDescrizioni.Select(String.Format("Titolo = '{0}'", Replace(titolo, "'", "''")))
        Dim testo As String = String.Empty
        ' Only a single matching row gives text. No match or several matches leave the result
        ' empty.
        If rightRows.Count = 1 Then
            With rightRows(0)
                testo = .Item("Testo").ToString()
            End With
        End If
        Return sostituisciTAG(testo)


    End Function
    ''' <summary>
    ''' Every spreadsheet description passes through here before being returned, and the text comes
    ''' back as received.
    ''' </summary>
    Private Function sostituisciTAG(ByVal testo As String) As String


        Return testo


    End Function

    Private Sub inizializzaControlli()

        inizializzaTV()

        ' Suspending layout means the attachment table lays itself out once, after all the
        ' visibility changes below, instead of once per checkbox.
        tblAllegati.SuspendLayout()
        ' Outside asseverazione, the eight component-specific attachments and the
        ' building-components sheet are shown. In asseverazione, only the building-components and
        ' materials sheets are shown. chkAllTop stays hidden in both modes.
        If Not asseverazione Then
            chkAllStruttOpache.Visible = True
            chkAllSerramenti.Visible = True
            chkAllVetri.Visible = True
            chkAllStruttVerTer.Visible = True
            chkAllPontiTer.Visible = True
            chkAllPontiTerMuff.Visible = True
            chkAllIllNaturale.Visible = True
            chkAllComAcust.Visible = True

            chkAllSpecTecCompEd.Visible = True


            chkAllSpecTecMateriali.Visible = False
            chkAllTop.Visible = False
        Else
            chkAllStruttOpache.Visible = False
            chkAllSerramenti.Visible = False
            chkAllVetri.Visible = False
            chkAllStruttVerTer.Visible = False
            chkAllPontiTer.Visible = False
            chkAllPontiTerMuff.Visible = False
            chkAllIllNaturale.Visible = False
            chkAllComAcust.Visible = False

            chkAllSpecTecCompEd.Visible = True
            chkAllSpecTecMateriali.Visible = True
            chkAllTop.Visible = False
        End If
        tblAllegati.ResumeLayout()

        ' The premise checkbox is also unchecked here so that a hidden option cannot stay
        ' selected. In the other mode its Checked state is left untouched.
        If asseverazione Then
            PanelDatiGenAsseverazione.Visible = True
            PanelDatiGenerali.Visible = False
            chkPremessa.Visible = False
            chkPremessa.Checked = False
        Else
            PanelDatiGenAsseverazione.Visible = False
            PanelDatiGenerali.Visible = True
            chkPremessa.Visible = True
        End If

        ApriTimbro.Image = My.Resources.apri_16


    End Sub

    Private Sub inizializzaTV()

        ' Adding a key that already exists raises an error. Here that error is skipped, so two
        ' identical resource texts would produce one fewer criterion node.
        On Error Resume Next
        nodiCriteri.Add(My.Resources.cam_Prestazione_energetica_DM_Requisiti_Minimi, 0)
        nodiCriteri.Add(My.Resources.cam_Prestazione_energetica_Temperatura_operante, 1)
        nodiCriteri.Add(My.Resources.cam_Approvvigionamento_energetico, 2)
        nodiCriteri.Add(My.Resources.cam_Illuminazione_naturale, 3)
        nodiCriteri.Add(My.Resources.cam_Ventilazione, 4)
        nodiCriteri.Add(My.Resources.cam_Dispositivi_di_protezione_solare, 5)
        nodiCriteri.Add(My.Resources.cam_Comfort_acustico, 6)
        nodiCriteri.Add(My.Resources.cam_Comfort_termo_igrometrico, 7)
        nodiCriteri.Add(My.Resources.cam_Disassemblabilita_e_materia_riciclata, 8)

        AdvTree1.Styles.Add(ElementStyle1)

        Dim nodoDatiGenerali As New Node
        nodoDatiGenerali.Text = My.Resources.cam_Dati_generali
        ' Fixed pages carry string tags, while criterion nodes carry their Byte index, so the two
        ' kinds can be told apart.
        nodoDatiGenerali.Tag = "Dati generali"
        nodoDatiGenerali.Image = My.Resources.edificio_16
        AdvTree1.Nodes.Add(nodoDatiGenerali)

        Dim nodoCriteri As New Node
        nodoCriteri.Text = My.Resources.cam_Criteri
        nodoCriteri.Tag = "Criteri"
        AdvTree1.Nodes.Add(nodoCriteri)
        nodoCriteri.ExpandAll()

        Dim indice As Integer = 0
        ' indice advances alongside kv.Value, 0 through 8 in insertion order, so criterion k reads
        ' arrDescrizioni(k).
        For Each kv As KeyValuePair(Of String, Byte) In nodiCriteri
            Dim subNode As New Node
            subNode.Text = kv.Key
            subNode.Tag = kv.Value
            ' Inserisce l'icona verde se il campo descrizioni è compilato, altrimenti pone un'icona arancione
            If Not arrDescrizioni(indice) = "" Then
                subNode.Image = My.Resources.generica_TV

            Else
                subNode.Image = My.Resources.generica_TV_arancio
            End If
            nodoCriteri.Nodes.Add(subNode)
            indice = indice + 1
        Next


        Dim nodoStampa As New Node
        nodoStampa.Text = My.Resources.cam_Stampa
        nodoStampa.Tag = "stampa"
        nodoStampa.Image = My.Resources.Document_16
        AdvTree1.Nodes.Add(nodoStampa)

        ' The form opens with the general-data node selected.
        AdvTree1.SelectedNode = AdvTree1.Nodes(0)
    End Sub

End Class
