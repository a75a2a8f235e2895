' Deletes the generator selected in the AdvTree from the project. After a Yes/No confirmation it
' removes the database record and XML file, drops the generator from its thermal plant's
' generatori_DB and generatori_XML lists, removes the Accumuli entries shown under its node, and
' removes the node. When the deletion call sets PurificatImpID, that generator's nodes, storage
' entries and list entries are removed as well. Priorities are then renumbered from tree order and
' the tree is reloaded, after which Elimina refreshes the dependent views and sets pModificato.
Imports RensaTra.Controlli
Imports DevComponents.AdvTree
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Linq
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Imports TERMOLOG.Archivi.clGeneratore_DB

Partial Public Class ctrGestioneGeneratori
    Inherits System.Windows.Forms.UserControl


 
#Region "PROPRETA AdvTree"

    ''' <summary>
    ''' Reads the generator by ID. An ID of 0 or below after readFromDB means no record was loaded,
    ''' so the service is set only on a generator that was found.
    ''' </summary>
    Private Sub XML_ModificaServizioGeneratore(ByVal IDGeneratore As Integer, ByVal servizio As TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica)
        On Error Resume Next

        Dim generatore As New TERMOLOG.Archivi.clGeneratore_DB(pFolderTemp)
        generatore.readFromDB(Nothing, IDGeneratore)
        If generatore.ID > 0 Then
            generatore.SetServizio(servizio, pProgettoCorrente)
        End If
        generatore = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the generator tree through CaricaeMostra_GeneratoriEsistenti, passing the ID of the
    ''' generator to show.
    ''' </summary>
    Public Sub SincroTree(ByVal idDB_Generatore As Integer)
        On Error Resume Next

        CaricaeMostra_GeneratoriEsistenti(idDB_Generatore)

    End Sub

    Public Function Elimina() As Boolean

        On Error Resume Next
        ' A Tag of 0 marks a node that is not a generator, such as the root, so nothing is
        ' deleted.
        If AdvTree1.SelectedNode.Tag = 0 Then Return False
        If Cancella_Generatore_XML_DB() = False Then Return False

        AggiornaTipologiaGenerazione_VisualizzaComboPriorita_AggiornaFunzionamentoNodi()
        pModificato = True

        Return True

    End Function

    Private Function Cancella_Generatore_XML_DB() As Boolean
        Dim i As Integer


        On Error Resume Next
        Dim nodo As Node = AdvTree1.SelectedNode
        ' Answering No returns False before any data or tree node is touched.
        If MsgBox(My.Resources.Sei_sicuro_di_voler_eliminare_ + nodo.Text + "'?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "TERMOLOG") = MsgBoxResult.No Then Return False
        dataListener.ResetListener()

        Dim generatore_id As Integer = nodo.Tag
        Dim PurificatImpID As Integer = 0

        clCollezioneGeneratore_DB.CancellaGeneratore_RecordDB_FileXML(pProgettoCorrente, True, pFolderTemp, generatore_id, PurificatImpID)

        Dim infoGeneratore As clGeneratore_DB = InfoListaGeneratori_DB.FindById(generatore_id)
        Dim cT As cl_CentraleTermica = pEdificio.CentraliTermiche.Find(infoGeneratore.GUIDCentraleTermica)
        ' The plant's generator lists are loaded on demand, so the search below has entries to
        ' scan.
        If cT.generatori_DB Is Nothing Then cT.Carica_INPUT_Generatori(pEdificio, pProgettoCorrente, pFolderTemp)

        Dim j As Integer


        ' The XML and DB lists are removed at the same index, so they must stay aligned one to
        ' one.
        For j = 0 To cT.generatori_DB.Count - 1
            If cT.generatori_DB(j).ID = generatore_id Then
                cT.generatori_XML.RemoveAt(j)
                cT.generatori_DB.RemoveAt(j)
                Exit For
            End If
        Next j

        ' Child nodes stand for storage units. Each child's Name is matched against the Accumuli
        ' GUIDs, and the first match is removed.
        If nodo.Nodes.Count > 0 Then
            For Each n As DevComponents.AdvTree.Node In nodo.Nodes
                For accN As Integer = 0 To pEdificio.Accumuli.Count - 1
                    If pEdificio.Accumuli(accN).GUID = n.Name Then
                        pEdificio.Accumuli.RemoveAt(accN)
                        Exit For
                    End If
                Next accN
            Next
        End If
        nodo.Remove()


        ' PurificatImpID starts at 0, so this block runs only when the deletion call set it to a
        ' linked generator. That generator is cleared from the tree, the storage list and its
        ' plant's lists in the same way as above.
        If PurificatImpID <> 0 Then
            For t As Integer = 0 To AdvTree1.Nodes(0).Nodes.Count - 1
                If AdvTree1.Nodes(0).Nodes(t).Tag = PurificatImpID Then
                    If AdvTree1.Nodes(0).Nodes(t).Nodes.Count > 0 Then
                        For Each n As DevComponents.AdvTree.Node In AdvTree1.Nodes(0).Nodes(t).Nodes
                            For accN As Integer = 0 To pEdificio.Accumuli.Count - 1
                                If pEdificio.Accumuli(accN).GUID = n.Name Then
                                    pEdificio.Accumuli.RemoveAt(accN)
                                    Exit For
                                End If
                            Next accN
                        Next
                    End If
                    AdvTree1.Nodes(0).Nodes(t).Remove()
                End If
            Next t

            Dim piastraInfoGeneratore As clGeneratore_DB = InfoListaGeneratori_DB.FindById(PurificatImpID)
            Dim piastraTermica As cl_CentraleTermica = pEdificio.CentraliTermiche.Find(piastraInfoGeneratore.GUIDCentraleTermica)
            If piastraTermica.generatori_DB Is Nothing Then piastraTermica.Carica_INPUT_Generatori(pEdificio, pProgettoCorrente, pFolderTemp)

            Dim z As Integer
            For z = 0 To piastraTermica.generatori_DB.Count - 1
                If piastraTermica.generatori_DB(z).ID = PurificatImpID Then
                    piastraTermica.generatori_XML.RemoveAt(z)
                    piastraTermica.generatori_DB.RemoveAt(z)
                    Exit For
                End If
            Next z
        End If

        ' Renumbers priorities in tree order, restarting at 1 whenever DataKeyString changes. For
        ' example, keys 1, 1, 2 give priorities 1, 2, 1. Starting index at -1 makes the first node
        ' open a group.
        Dim index As Integer = -1
        For Each n As DevComponents.AdvTree.Node In AdvTree1.Nodes(0).Nodes
            If index <> CInt(n.DataKeyString) Then
                i = 0
                index = n.DataKeyString
            End If
            i += 1
            generatore_id = n.Tag
            DB_ModificaPriorita(generatore_id, i)
        Next

        ' Passing 0 rebuilds the whole tree without an ID to show.
        CaricaeMostra_GeneratoriEsistenti(0)

        ' When pTipologiaGenerazione is 0, the New button is enabled again so another generator
        ' can be added.
        If pTipologiaGenerazione = 0 Then butNuovo.Enabled = True

        Return True

    End Function


#End Region



End Class
