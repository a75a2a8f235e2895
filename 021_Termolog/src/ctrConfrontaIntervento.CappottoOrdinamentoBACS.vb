Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

''' <summary>
''' The intervention control (continued): reloading the structure combos on a new structure, the
''' external insulation ("cappotto") made from the structure before the intervention, the order of
''' the combos kept for the session, and the BACS class of the measure.
''' </summary>
Partial Public Class ctrConfrontaIntervento

    ''' <summary>
    ''' Reloads the structures in the combos and selects, among those after the intervention, the
    ''' one with this name (the structure just created); the structure before stays selected.
    ''' </summary>
    Private Sub Strutture_RicaricaCombo(ByVal nomeDaSelezionare As String)
        On Error Resume Next
        Dim indicePrima As Integer = cmbPrima.SelectedIndex
        Strutture_Mostra_StruttureNeiCombo()
        If indicePrima >= 0 AndAlso indicePrima < cmbPrima.Items.Count Then cmbPrima.SelectedIndex = indicePrima
        For i As Integer = 0 To cmbDopo.Items.Count - 1
            If cmbDopo.Items(i).Text = nomeDaSelezionare Then
                cmbDopo.SelectedIndex = i
                Exit For
            End If
        Next
        cmbPrima_itemSelected()
    End Sub

    ' Thermal conductivity of the insulating layer the quick insulation adds, W/mK.
    Private Const LAMBDA_CAPPOTTO As Double = 0.035

    ''' <summary>
    ''' Creates, for the structure selected before the intervention, the same structure with an
    ''' external insulation of the given thickness (cm): its U becomes 1/(1/U + s/λ), and it is
    ''' selected as the structure after the intervention.
    ''' </summary>
    Private Sub Strutture_CreaStrutturaCappotto(ByVal spessoreCm As Integer)
        On Error Resume Next
        ListaDescPrima.Clear()
        ListaDescDopo.Clear()
        ListaIdPrima2.Clear()
        ListaIdDopo2.Clear()

        Dim I As Integer = cmbPrima.SelectedIndex
        If I < 0 OrElse spessoreCm <= 0 Then Exit Sub

        Dim collCreate As New clCollezionePrecalcolate
        Dim Precalc As New Precalcolata(pProgettoCorrente, pFolderTemp)
        Precalc.NomeDB = Programma.Nome_dbRelazioneCorrente(pFolderTemp)
        Precalc.Anno_Struttura = pProgettoCorrente.annoDataDIA
        Precalc.DisperdeVerso = ListaDisperdeVerso(I)
        Precalc.Capacita = CSng(ListaCPrima(I))
        Precalc.Colore = ListaColorePrima(I)
        Select Case Strutture_SimulaCmbTipo()
            Case E_CMBTIPO.Parete : Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Parete
            Case E_CMBTIPO.Copertura : Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Copertura
            Case E_CMBTIPO.Porta : Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Porta
            Case E_CMBTIPO.Pavimento : Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
            Case E_CMBTIPO.Cassonetto : Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Cassonetto
            Case E_CMBTIPO.Soffitto : Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Soffitto
        End Select

        Dim uPrima As Double = ListaUPrima(I)
        If uPrima <= 0 Then Exit Sub
        Precalc.U = 1.0 / (1.0 / uPrima + (spessoreCm / 100.0) / LAMBDA_CAPPOTTO)
        ' As for the structures with a given U, Yie is taken as half of U.
        Precalc.Yie = Precalc.U / 2
        Precalc.Nome = cmbPrima.Items(I).Text & " + cappotto " & spessoreCm & " cm (U=" & Precalc.U.ToString("0.00") & ")"
        Precalc.Spessore = ListaSpessorePrima(I) + spessoreCm
        Precalc.AreaImposta = ListaArea(I)
        Precalc.L = ListaLPrima(I)
        Precalc.H = ListaHPrima(I)
        Precalc.Percorso = Programma.Get_PercorsoStruttureConfronta()
        Precalc.Visibile = True
        Precalc.Insufflaggio = 1
        Precalc.Normalizza(CStr(Abilitazione.CodiceClienteStrong()))

        ListaDescPrima.Add(cmbPrima.Items(I).Text)
        ListaDescDopo.Add(Precalc.Nome)
        ListaIdPrima2.Add(ListaIdPrima(I))
        ListaIdDopo2.Add(Precalc.Id)

        collCreate.Add(Precalc)
        collCreate.WriteOnDB(Programma.Nome_dbRelazioneCorrente(pFolderTemp))
        Strutture_RicaricaCombo(Precalc.Nome)
        Modificato = True
    End Sub

    ' The order of the structure combos (by name or by transmittance), kept for the session.
    Private Shared OrdinamentoPerNome As Boolean = True

    Private Sub SalvaOrdinamento()
        OrdinamentoPerNome = chkOrdinaNome.Checked
    End Sub

    Private Sub CaricaOrdinamento()
        On Error Resume Next
        btnOrdina.Tag = "A"
        chkOrdinaNome.Checked = OrdinamentoPerNome
        chkOrdinaU.Checked = Not OrdinamentoPerNome
        btnOrdina.Tag = ""
    End Sub

    ''' <summary>
    ''' Calculates the BACS class of the measure and shows its efficiency table.
    ''' </summary>
    Private Sub BACS_Calcola()
        On Error Resume Next
        If pSostituzione Is Nothing Then Exit Sub
        UseWaitCursor = True
        pSostituzione.BACS.Calcola(pProgettoCorrente)
        PanelBACSTArga.BackgroundImage = Strumenti.Immagini.CaricaImmagine(Archivi.BACS.BACS_Immagini.OUTPUT_nomefileImmagine_TabellaEfficienza(pFolderTemp))
        PanelBACSTArga.BackgroundImageLayout = ImageLayout.Zoom
        UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' Sets every function of the measure's BACS to the class given, reloads them and recalculates.
    ''' </summary>
    Private Sub BACS_ImpostaClasse(ByVal classe As Archivi.BACS.BACS.E_CLASSE_BACS)
        On Error Resume Next
        If pSostituzione Is Nothing Then Exit Sub
        pSostituzione.BACS.ImpostaClasse(classe)
        CtrBACS1.New_Load(pSostituzione.BACS, ctrBACS.MODALITA.TUTTO)
        BACS_Calcola()
    End Sub

    ''' <summary>
    ''' Shows the measure set in Sostituzione (after it has been given from outside).
    ''' </summary>
    Public Sub Aggiorna()
        Mostra_ScenarioEsistente()
    End Sub

End Class
