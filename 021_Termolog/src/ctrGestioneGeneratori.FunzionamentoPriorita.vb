' Manages how the generators of a heating plant share the load, as part of the generator
' management control. The update routine counts visible tree nodes, derives the generation type
' (single, multi with priority, multi without priority) from the active combo, and fills each
' node's service and operating-mode cells with combos. The created combos are collected in
' pComboServizio and pComboFunzionamento, and the combined-plant check reads the service combos
' back later. Saving priorities writes each generator's position in the tree to its database
' record. Every method runs under On Error Resume Next, so a failing line is skipped and execution
' continues.
Imports DevComponents.AdvTree
Imports System.Windows.Forms

Imports System.Math
Imports Newtonsoft.Json

Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.ArchiviUI.Termolog.SchedaGeneratore


Partial Public Class ctrGestioneGeneratori
    Inherits System.Windows.Forms.UserControl





    ''' <summary>
    ''' Applies only when the plant service is HW or W: at least one service combo must be at index
    ''' 2, the HW item added third in CreaComboServio. Exit Select jumps past the message to Return
    ''' True. A missing or empty combo list also returns True.
    ''' </summary>
    Public Function ControllaGeneratoriCentraleCombinata() As Boolean
        On Error Resume Next
        Select Case ServizioCentrale
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                If Not pComboServizio Is Nothing Then
                    If pComboServizio.Count > 0 Then
                        For Each cmb In pComboServizio
                            If cmb.SelectedIndex = 2 Then
                                Exit Select
                            End If
                        Next
                        MsgBox("In una centrale combinata è necessario che almeno un generatore serva sia riscaldamento che acs." & vbCrLf & "Se nessun generatore è combinato separa le centrali per singolo servizio.", MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                    End If
                End If
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Clones the current plant into a hybrid partner. The current plant becomes HW if it serves
    ''' both heating and hot water, otherwise H. The clone is always HW, is added to the building
    ''' and is cross-linked through GuidIbrida.
    ''' </summary>
    Private Function Registra_CreaIbridaCompagna() As TERMOLOG.Archivi.cl_CentraleTermica

        On Error Resume Next
        Dim newCentrale As cl_CentraleTermica = CType(pCentrale.Clone, cl_CentraleTermica)
        'se la centrale corrente serve H e W la imposto RISC+ACS
        If pCentrale.Serve_H And pCentrale.Serve_W Then
            pCentrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
        Else
            pCentrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
        End If
        'Decido con che servizio quella ibrida
        newCentrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
        ' A new GUID keeps the partner distinguishable from the source, so the cross-links below
        ' point at two different plants.
        newCentrale.GUID = System.Guid.NewGuid.ToString

        'Creo il secondo generatore e ne imposto i valori di ibrida.
        pEdificio.CentraliTermiche.Add(newCentrale)

        ' Both sides store the other's GUID, so either plant can find its partner.
        pCentrale.GuidIbrida = newCentrale.GUID
        newCentrale.GuidIbrida = pCentrale.GUID

        pCentrale.Ibrida = True
        newCentrale.Ibrida = True
        Return newCentrale
    End Function

    ''' <summary>
    ''' L'utente modifica la priorità del generatore
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RegistraDB_OpzioniGenerazione_Priorita()
        On Error Resume Next
        'Questo significa che nel centrale è stata selezionata l'opzione in cascata e verifico le priorità
        Dim nodeCentrale As DevComponents.AdvTree.Node
        Dim contatore As Integer
        Dim idCentrale As Integer = -1
        ' Priorities follow tree order. DataKeyString groups nodes by plant, and the counter
        ' restarts whenever it changes between consecutive nodes. For example, keys 5,5,7 give
        ' priorities 1,2,1.
        For Each nodeCentrale In AdvTree1.Nodes(0).Nodes

            Dim pGeneratoreCorrente As New clGeneratore_DB(pFolderTemp)


            Dim id As Integer = nodeCentrale.Tag

            If idCentrale <> CInt(nodeCentrale.DataKeyString) Then contatore = 0 : idCentrale = nodeCentrale.DataKeyString
            pGeneratoreCorrente.readFromDB(Nothing, id)
            ' Only generators read back with a positive ID advance the counter and are written, so
            ' unreadable nodes leave no gap in the numbering.
            If pGeneratoreCorrente.ID > 0 Then
                contatore += 1
                pGeneratoreCorrente.Priorita = contatore
                pGeneratoreCorrente.writeOnDB(Nothing)
            End If

            pGeneratoreCorrente = Nothing
        Next

        ' In improvement-intervention mode, index 1 of cmbPriorità marks the plant as running
        ' without generator priority.
        If pBoolInterventoMigliorativo Then pCentrale.MultiGenerazione_SenzaPrioritaGeneratori = cmbPriorità.SelectedIndex = 1
    End Sub


    ''' <summary>
    ''' Mi dice quanti generatori sto visualizzando
    ''' Tiene conto anche dell'invisibilita 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function numeroGeneratori() As Integer
        On Error Resume Next
        ' Returning early keeps the Nodes(0) access below from running on an empty tree.
        If AdvTree1.Nodes.Count = 0 Then Return 0


        Dim contatore As Integer
        ' Hidden generators are not counted, so every caller works only with what the user sees.
        For Idx As Integer = 0 To AdvTree1.Nodes(0).Nodes.Count - 1
            If AdvTree1.Nodes(0).Nodes(Idx).Visible Then contatore += 1
        Next
        Return contatore

    End Function

    Private Sub AggiornaTipologiaGenerazione_VisualizzaComboPriorita_AggiornaFunzionamentoNodi()
        On Error Resume Next
        'Determina lo stato del tipo di funzionamento in multigenerazione e
        'visualizza la relativa combo
        'Dobbiamo agire in base al numero di generatori visualizzati, perchè dobbiamo vedere se proporre o meno la combo sul funzionamento.

        Dim iNumeroGeneratoriVisualizzati As Integer = numeroGeneratori()

        ' The visible panel decides which combo, cmbPrioritàCT or cmbPriorità, sets
        ' pTipologiaGenerazione. Index 0 means with priority and any other index means without.
        If ExpandablePanelServizioSI.Visible Then
            ' An unselected combo defaults to index 0, the with-priority mode.
            If cmbPrioritàCT.SelectedIndex = -1 Then cmbPrioritàCT.SelectedIndex = 0
            If iNumeroGeneratoriVisualizzati > 1 Then
                If cmbPrioritàCT.SelectedIndex = 0 Then
                    pTipologiaGenerazione = clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.MULTI_CONPRIORITA
                Else
                    pTipologiaGenerazione = clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.MULTI_SENZAPRIORITA
                End If
            Else
                pTipologiaGenerazione = clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.SINGOLO
                ' With one generator the combo is reset to 0, except while loading, when the
                ' selection is left as it was.
                If Not pStoCaricando Then cmbPrioritàCT.SelectedIndex = 0
            End If

        ElseIf ExpandablePanelGeneratori.Visible Then
            ' The operating-mode panel appears only with two or more visible generators.
            PanelFunzionamento.Visible = iNumeroGeneratoriVisualizzati > 1
            If cmbPriorità.SelectedIndex = -1 Then cmbPriorità.SelectedIndex = 0
            If iNumeroGeneratoriVisualizzati > 1 Then
                If cmbPriorità.SelectedIndex = 0 Then
                    pTipologiaGenerazione = clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.MULTI_CONPRIORITA
                Else
                    pTipologiaGenerazione = clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.MULTI_SENZAPRIORITA
                End If
            Else
                pTipologiaGenerazione = clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.SINGOLO
                If Not pStoCaricando Then cmbPriorità.SelectedIndex = 0
            End If

        End If

        'Questo va fatto a prescindere se è NNE o meno.
        If AdvTree1.Nodes.Count > 0 Then
            Dim i As Integer
            ' i counts only visible nodes, so it matches numeroGeneratori.
            For Each nodo As DevComponents.AdvTree.Node In AdvTree1.Nodes(0).Nodes
                If Not nodo.Visible Then Continue For
                i += 1
                Dim GenDB As TERMOLOG.Archivi.clGeneratore_DB
                GenDB = InfoListaGeneratori_DB.FindById(CType(nodo.Tag, Integer))
                'CREO LA COMBO PER IL SERVIZIO
                If VedoServizio() Then nodo.Cells(2).HostedControl = CreaComboServio(nodo.Tag, GenDB.GetServizio(pProgettoCorrente), GenDB.boolReversibile)
                'CREO LA COMBO PERIL FUNZIONAMENTO
                nodo.Cells(3).Text = "-"

                If VedoFunzionamento() Then
                    ' Every visible generator except the last gets an operating-mode combo. With 3
                    ' visible generators, nodes 1 and 2 get one and node 3 keeps "-".
                    If numeroGeneratori() > i Then
                        nodo.Cells(3).HostedControl = CreaComboFunzionamento(nodo.Tag, GenDB.boolAlternato)
                    End If
                End If
                GenDB = Nothing 'stacca la connessione con il generatore simulante il datbase
            Next
        End If

    End Sub

    ''' <summary>
    ''' Builds the Alternato/Contemporaneo combo for a tree cell. Tag carries the generator id so
    ''' the change handler knows which generator it refers to.
    ''' </summary>
    Private Function CreaComboFunzionamento(ByVal id As Object, ByVal alternato As Boolean) As Control
        On Error Resume Next
        Dim cmbF As New DevComponents.DotNetBar.Controls.ComboBoxEx
        cmbF.DrawMode = DrawMode.OwnerDrawFixed
        cmbF.Style = CType(9, eDotNetBarStyle)
        cmbF.Tag = id
        cmbF.Items.Add("Alternato")
        cmbF.Items.Add("Contemporaneo")
        ' The selection is set before the handler is attached, so this initial value does not fire
        ' cmbFunzionamento_SelectedIndexChanged.
        cmbF.SelectedIndex = IIf(alternato, 0, 1)
        cmbF.DropDownStyle = ComboBoxStyle.DropDownList
        AddHandler cmbF.SelectedIndexChanged, AddressOf cmbFunzionamento_SelectedIndexChanged
        pComboFunzionamento.Add(cmbF)
        Return cmbF
    End Function

    ''' <summary>
    ''' True only for MULTI_CONPRIORITA with at least one visible generator. Any other type leaves
    ''' the default False.
    ''' </summary>
    Private Function VedoFunzionamento() As Boolean
        On Error Resume Next
        If numeroGeneratori() = 0 Then Return False
        Select Case pTipologiaGenerazione
            Case clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.SINGOLO
                VedoFunzionamento = False
            Case clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.MULTI_SENZAPRIORITA
                VedoFunzionamento = False
            Case clGeneratoreBase_XML.E_TIPOLOGIA_GENERAZIONE.MULTI_CONPRIORITA
                VedoFunzionamento = True
        End Select
    End Function

    ''' <summary>
    ''' Item order H, W, HW fixes indices 0, 1, 2. The combined-plant check depends on HW being
    ''' index 2.
    ''' </summary>
    Private Function CreaComboServio(ByVal id As Object, ByVal servizio As TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, ByVal PDCReversibile As Boolean) As Control
        On Error Resume Next
        Dim cmbS As New DevComponents.DotNetBar.Controls.ComboBoxEx
        cmbS.DrawMode = DrawMode.OwnerDrawFixed
        cmbS.Style = CType(9, eDotNetBarStyle)
        cmbS.Tag = id
        cmbS.Items.Add(cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H))
        cmbS.Items.Add(cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W))
        cmbS.Items.Add(cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW))

        ' Reversible heat pumps get no combo. Returning Nothing leaves the cell without a hosted
        ' control, and no entry is added to pComboServizio.
        If PDCReversibile = True Then
            Return Nothing
        End If

        Select Case servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                cmbS.SelectedIndex = 0
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                cmbS.SelectedIndex = 1
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                cmbS.SelectedIndex = 2
            ' A service outside H, W and HW also yields no combo, so unrecognised values are never
            ' shown as a wrong choice.
            Case Else
                Return Nothing
        End Select

        cmbS.DropDownStyle = ComboBoxStyle.DropDownList
        ' The handler is attached after the initial selection and the combo is registered for
        ' later validation.
        AddHandler cmbS.SelectedIndexChanged, AddressOf cmbServizio_SelectedIndexChanged
        pComboServizio.Add(cmbS)
        Return cmbS
    End Function


    ''' <summary>
    ''' The per-generator service column is shown only for plants that serve hot water, alone (W) or
    ''' combined (HW).
    ''' </summary>
    Private Function VedoServizio() As Boolean
        On Error Resume Next
        Select Case ServizioCentrale
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Return True
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                Return True
            Case Else
                Return False
        End Select
    End Function

End Class
