' Moves values between the solar-thermal input controls and a clSolare instance, runs the
' calculation and prepares the sun-path chart. TrasferisciDati copies grid, combo and text values
' into the instance and divides the monthly demands by 3.6 * coeff_Um. The Visualizza methods
' multiply by that same factor, so the two directions are inverse. Calcola runs
' Calcola_FabbisognoACS, which transfers all inputs first, then EseguiCalcoloTUTTO, then shows the
' results, and IO_Nuovo resets the controls for a new project. CaricaDati_PannelloSolare and
' Aggiorna_ULoop_RispettoArea fill the module-level pPannello_* fields that TrasferisciDati later
' writes into the instance. Most methods use On Error Resume Next, so a failing statement is
' skipped and the steps after it still run.
#Region "Imports"

Imports TERMOLOG.Strumenti
Imports System.Math
Imports System.IO
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi
Imports TERMOLOG.Programma
Imports System.Security.Cryptography

#End Region 'Imports

Namespace TERMOLOG.Solare
Partial Public Class frmSolareTermico_11328_11300
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Trasferimento Dati"

    ''' <summary>
    ''' Writes the form's current inputs into istanza. Under On Error Resume Next a failing
    ''' conversion, such as CInt on an empty cell, skips only that assignment, and the instance
    ''' keeps its previous value for that field.
    ''' </summary>
    Private Sub TrasferisciDati(ByVal istanza As Archivi.Solare.clSolare)
        On Error Resume Next

        If istanza Is Nothing Then Exit Sub

        CtrDatiProgetto1.Registra()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''PANNELLO'''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        istanza.UNI = Archivi.Solare.clSolare.eUNI_UTILIZZATA.UNI15459
        ' If no collector is selected, CType gives Nothing and .Id fails, so IdCollettore is left
        ' unchanged.
        istanza.IdCollettore = CType(cmbCollettore.SelectedItem, Strumenti.clElementoCombo).Id
        istanza.NomeCollettore = cmbCollettore.Text
        '''Inserimento Pannello'''
        istanza.Azimut = CInt(gridPannelli.Item(1, 3).CellValue)
        ' Grid row 1 is the first panel: column 1 is the number, 2 the area, 3 the azimuth and 4
        ' the inclination. The per-panel loop at the end reads the same columns.
        istanza.Inclinazione = CInt(gridPannelli.Item(1, 4).CellValue)
        '''Riflettività suolo'''
        istanza.intRiflettivitàSuolo = txtRiflettanza.Text

        'Il controllo effettuato è per verificare che sia stata effettuata almeno una configurazione POSSIBILE su archivio
        If Archivi.clServizio.SelezionatoCollettoreSol_DaArchivio(cmbCollettore) Then
            ' The first row's area is kept only when the selected collector comes from the
            ' archive; any other collector stores 0.
            istanza.AreaSingoloPannello_DaARCHIVIO = CSng(gridPannelli.Item(1, 2).CellValue)
        Else
            istanza.AreaSingoloPannello_DaARCHIVIO = 0
        End If

        ' When the minimum required area is to be calculated, the panel count and area are not
        ' read from the grid, so the instance keeps the values it already had.
        If chkCalcolaAreaMinimaNecessaria.Checked = False Then
            '''Inserimento Pannello'''
            istanza.numPannelli = CInt(gridPannelli.Item(1, 1).CellValue)
            istanza.AreaINPUT_o_MinimaNecessaria = CDbl(gridPannelli.Item(1, 2).CellValue)
        End If

        ' FabbisognoImposto is True only for cmbACS index 0. The same index decides below whether
        ' the monthly ACS demand is read from its control.
        istanza.FabbisognoImposto = If(cmbACS.SelectedIndex() = 0, True, False)

        istanza.boolCalcolaAreaMinimaNecessaria = chkCalcolaAreaMinimaNecessaria.Checked


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''FRAZIONE ANNUA ACS'''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        CtrDatiAnnualiFrazACS1.Registra()
        ' The monthly fractions go to pIstanzaSolare, not to istanza, so they reach the passed
        ' instance only when the caller passes pIstanzaSolare, as Calcola_FabbisognoACS does.
        ' Registra runs just before Valori is read, and Valori(0) to Valori(11) run from January
        ' to December.
        pIstanzaSolare.dblPercGennaio_ACS = CtrDatiAnnualiFrazACS1.Valori(0)
        pIstanzaSolare.dblPercFebbraio_ACS = CtrDatiAnnualiFrazACS1.Valori(1)
        pIstanzaSolare.dblPercMarzo_ACS = CtrDatiAnnualiFrazACS1.Valori(2)
        pIstanzaSolare.dblPercAprile_ACS = CtrDatiAnnualiFrazACS1.Valori(3)
        pIstanzaSolare.dblPercMaggio_ACS = CtrDatiAnnualiFrazACS1.Valori(4)
        pIstanzaSolare.dblPercGiugno_ACS = CtrDatiAnnualiFrazACS1.Valori(5)
        pIstanzaSolare.dblPercLuglio_ACS = CtrDatiAnnualiFrazACS1.Valori(6)
        pIstanzaSolare.dblPercAgosto_ACS = CtrDatiAnnualiFrazACS1.Valori(7)
        pIstanzaSolare.dblPercSettembre_ACS = CtrDatiAnnualiFrazACS1.Valori(8)
        pIstanzaSolare.dblPercOttobre_ACS = CtrDatiAnnualiFrazACS1.Valori(9)
        pIstanzaSolare.dblPercNovembre_ACS = CtrDatiAnnualiFrazACS1.Valori(10)
        pIstanzaSolare.dblPercDicembre_ACS = CtrDatiAnnualiFrazACS1.Valori(11)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''FRAZIONE ANNUA RISCALDAMENTO'''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        CtrDatiAnnualiRiscFraz1.Registra()
        ' Same month mapping for the heating fractions, again read after Registra.
        pIstanzaSolare.dblPercGennaio_RISC = CtrDatiAnnualiRiscFraz1.Valori(0)
        pIstanzaSolare.dblPercFebbraio_RISC = CtrDatiAnnualiRiscFraz1.Valori(1)
        pIstanzaSolare.dblPercMarzo_RISC = CtrDatiAnnualiRiscFraz1.Valori(2)
        pIstanzaSolare.dblPercAprile_RISC = CtrDatiAnnualiRiscFraz1.Valori(3)
        pIstanzaSolare.dblPercMaggio_RISC = CtrDatiAnnualiRiscFraz1.Valori(4)
        pIstanzaSolare.dblPercGiugno_RISC = CtrDatiAnnualiRiscFraz1.Valori(5)
        pIstanzaSolare.dblPercLuglio_RISC = CtrDatiAnnualiRiscFraz1.Valori(6)
        pIstanzaSolare.dblPercAgosto_RISC = CtrDatiAnnualiRiscFraz1.Valori(7)
        pIstanzaSolare.dblPercSettembre_RISC = CtrDatiAnnualiRiscFraz1.Valori(8)
        pIstanzaSolare.dblPercOttobre_RISC = CtrDatiAnnualiRiscFraz1.Valori(9)
        pIstanzaSolare.dblPercNovembre_RISC = CtrDatiAnnualiRiscFraz1.Valori(10)
        pIstanzaSolare.dblPercDicembre_RISC = CtrDatiAnnualiRiscFraz1.Valori(11)

        ' The text boxes replace the loop values set by CaricaDati_PannelloSolare before they are
        ' copied to the instance. Non-numeric text fails the implicit conversion, and the field
        ' keeps its previous value.
        pPannello_EtaLoop = txtEtaLoop.Text
        pPannello_ULoop = txtULoop.Text
        pPannello_Ust = txtUst.Text


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '' SCRITTURA PARAMETRI COLLETTORE sulla STRUTTURA  ''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        istanza.strTipoCollettore = p_strTipoCollettore
        ' Eta0, a1, a2 and IAM have no text box and come only from the module fields that
        ' CaricaDati_PannelloSolare fills. That method must have run after a collector change for
        ' them to match the selected collector.
        istanza.Eta0 = pPannello_Eta0
        istanza.a1 = pPannello_a1
        istanza.a2 = pPannello_a2
        istanza.IAM = pPannello_IAM
        istanza.EtaLoop = pPannello_EtaLoop
        istanza.ULoop = pPannello_ULoop
        istanza.Ust = pPannello_Ust


        ' As with cmbACS, index 0 gives True and any other index gives False.
        istanza.boolFrazioneAnnua_ACS = If(cmbFrazACS.SelectedIndex() = 0, True, False)
        istanza.dblFrazioneF_ACS = CType(txtFrazioneFAnno_ACS.Value, Double)
        istanza.boolFrazioneAnnua_RISC = If(cmbRISC.SelectedIndex() = 0, True, False)
        istanza.dblFrazioneF_RISC = CType(txtFrazioneFAnno_RISC.Value, Double)

        ' The combo's displayed text, not its index, is mapped to the enum, so the mapping depends
        ' on the item strings.
        istanza.cmbACS_Riscaldamento = Archivi.Solare.clSolare.SERVIZIO_DaStringAEnum(cmbACS_Riscaldamento.Text)
        istanza.cmbTipoDiSistema = cmbTipoDiSistema.SelectedIndex

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''FABBISOGNO RISCALDAMENTO''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim mesi As Integer
        Dim DConv As Double

        ' DConv converts the displayed unit to the instance's unit. With coeff_Um = 1, a displayed
        ' 360 becomes 360 / 3.6 = 100, and the Visualizza methods multiply by the same factor, so
        ' a round trip returns the displayed value up to Single rounding.
        DConv = 3.6 * coeff_Um

        CtrDatiAnnualiRISC1.Registra()

        ' The instance arrays are indexed 1 to 12 while Valori is 0-based, hence mesi - 1.
        For mesi = 1 To 12
            istanza.QH_gn_out(mesi) = CType(CtrDatiAnnualiRISC1.Valori(mesi - 1) / DConv, Single)
        Next mesi

        ' The ACS demand is read from the control only when it is imposed (index 0). For index 1
        ' it is computed by Calcola_ACS in Calcola_FabbisognoACS instead.
        If cmbACS.SelectedIndex = 0 Then


            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''''FABBISOGNO ENERGETICO ACQUA CALDA SANITARIA''''''
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            CtrDatiAnnualiACS1.Registra()

            For mesi = 1 To 12
                istanza.Q_gn_w_out(mesi) = CType(CtrDatiAnnualiACS1.Valori(mesi - 1) / DConv, Single)
            Next mesi

        End If


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''ACCUMULO''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        istanza.Acc_cmbConfigurazioneImpianto = cmbConfigurazioneImpianto.SelectedIndex

        ' With automatic sizing on, Vnom is not read from the text box, so the instance's own
        ' value stays.
        If chkCalcoloAutomaticoAccumulo.Checked = False Then
            istanza.Acc_Vnom = txtVnom.Text
        End If

        ' Each optional storage field is written only when its text is numeric, so an empty box
        ' leaves the instance value as it was.
        If IsNumeric(txtVbu.Text) Then istanza.Acc_Vbu = txtVbu.Text

        If IsNumeric(txtKboll.Text) Then istanza.Acc_Kboll = txtKboll.Text

        If IsNumeric(txtTeta_s.Text) Then istanza.Acc_Tetas = txtTeta_s.Text
        If IsNumeric(txtTeta_a.Text) Then istanza.Acc_Tetaa = txtTeta_a.Text
        istanza.Acc_checkRicavaKboll = chkRicavaKboll.Checked

        If IsNumeric(txtSs.Text) Then istanza.Acc_Ss = txtSs.Text
        If IsNumeric(txtds.Text) Then istanza.Acc_ds = txtds.Text
        If IsNumeric(txtLambda_s.Text) Then istanza.Acc_Lambdas = txtLambda_s.Text

        ' SelectedIndex is cast straight to E_UBICAZIONE, so the combo's item order must match the
        ' enum's order.
        istanza.Acc_cmbUbicazioneAccumulo = CType(cmbUbicazioneAccumulo.SelectedIndex, Archivi.cl_Accumulo.E_UBICAZIONE)
        'questa riga deve essere l'ULTIMA DELL'ACCUMULO altrimenti perde le sue variabili
        istanza.Acc_CalcoloAutomatico_Vnom = chkCalcoloAutomaticoAccumulo.Checked

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''ALTRO''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'CONDIZIONI DI CIRCOLAZIONE
        istanza.Aus_RadioNaturale = IIf(cmbCircolazione.SelectedIndex = 0, True, False)
        ' Same numeric guard as the storage fields.
        If IsNumeric(txtWaux_sol.Text) Then istanza.Aus_Waux_sol = txtWaux_sol.Text

        istanza.Aus_InAmbienteRiscaldato = chkCircolatoreAmbieneRiscaldato.Checked

        'ISOLAMENTO
        istanza.Aus_RadioPresente = IIf(cmbIsolamento.SelectedIndex = 0, True, False)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '' SCRITTURA PARAMETRI Insericimento pannello Sulla Struttura ''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        istanza.Pannelli = New List(Of Archivi.Solare.clSolare.SingoloPannello)
        ' The list is rebuilt on each call, with one SingoloPannello per grid row from 1 to
        ' RowCount, so rows removed from the grid also disappear from the instance. Row 0 is the
        ' header row styled in IO_Nuovo.
        For riga = 1 To gridPannelli.RowCount
            Dim singPann As Archivi.Solare.clSolare.SingoloPannello

            singPann = New Archivi.Solare.clSolare.SingoloPannello
            ' A conversion that fails leaves that field as the new object had it, and the panel is
            ' still added to the list.
            singPann.Numero = CDbl(gridPannelli.Item(riga, 1).CellValue)
            singPann.Area = CDbl(gridPannelli.Item(riga, 2).CellValue)
            singPann.Azimut = CDbl(gridPannelli.Item(riga, 3).CellValue)
            singPann.Inclinazione = CDbl(gridPannelli.Item(riga, 4).CellValue)

            istanza.Pannelli.Add(singPann)


        Next

    End Sub

#End Region 'Trasferimento Dati

#Region "Disegna Carta Del Sole"

    ''' <summary>
    ''' Redraws the on-form sun-path chart only after two guards: a municipality must have been
    ''' searched, and it must exist in the solar table. Otherwise a message is shown and focus
    ''' returns to the project control.
    ''' </summary>
    Public Sub cartaSolare()
        On Error Resume Next

        If CtrDatiProgetto1.MaiCercato Then
            MsgBox(My.Resources.Seleziona_un_comune_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione0)
            CtrDatiProgetto1.Focus()
            Exit Sub
        End If
        ''''''''''''''''''''''''''''''''
        ''''CONTROLLO COMUNE TABELLA''''
        ''''''''''''''''''''''''''''''''
        If Not Archivi.Elementi.Comune.Comune_Esiste_Solari_SqlCE(CtrDatiProgetto1.Comune) Then
            MsgBox(My.Resources.Il_comune_che_hai_specificato_, MsgBoxStyle.Information, My.Resources.Attenzione0)
            CtrDatiProgetto1.Focus()
            Exit Sub
        End If


        With ctrCartaSolare1
            ' Municipality, latitude, province, the first panel's orientation and the obstacles
            ' are all set before Aggiorna redraws the chart.
            .AggiornaComune(pLatitudine, CtrDatiProgetto1.Comune)
            .Provincia = p_Provincia
            .AzimutPannello = gridPannelli.Item(1, 3).Text
            .BetaPannello = gridPannelli.Item(1, 4).Text
            .Ostacoli = pIstanzaSolare.Ostacoli
            .Aggiorna()

        End With

    End Sub

#End Region 'Disegna Carta Del Sole

#Region "Funzioni di calcolo"


    ''' <summary>
    ''' Shows the instance's monthly heating demand in the display unit, multiplying by 3.6 *
    ''' coeff_Um. Valori and Formato are set before New_Load, and UM after it.
    ''' </summary>
    Private Sub Visualizza_FabbisognoRISC()
        On Error Resume Next
        Dim mesi As Integer
        Dim DConv As Double

        DConv = 3.6 * coeff_Um

        For mesi = 1 To 12
            CtrDatiAnnualiRISC1.Valori(mesi - 1) = pIstanzaSolare.QH_gn_out(mesi) * DConv
        Next mesi

        CtrDatiAnnualiRISC1.Formato = "#,##0.00"
        CtrDatiAnnualiRISC1.New_Load()
        CtrDatiAnnualiRISC1.UM = testo_Um

    End Sub

    ''' <summary>
    ''' Same display step as the heating view, for the ACS demand array.
    ''' </summary>
    Private Sub Visualizza_FabbisognoACS()
        On Error Resume Next
        Dim mesi As Integer
        Dim DConv As Double

        DConv = 3.6 * coeff_Um

        For mesi = 1 To 12
            CtrDatiAnnualiACS1.Valori(mesi - 1) = pIstanzaSolare.Q_gn_w_out(mesi) * DConv
        Next mesi

        CtrDatiAnnualiACS1.Formato = "#,##0.00"
        CtrDatiAnnualiACS1.New_Load()
        CtrDatiAnnualiACS1.UM = testo_Um

    End Sub

    ''' <summary>
    ''' Does nothing while pStoCaricando is True or there is no instance. Otherwise it first writes
    ''' every input into pIstanzaSolare.
    ''' </summary>
    Private Sub Calcola_FabbisognoACS()
        On Error Resume Next

        If pStoCaricando OrElse pIstanzaSolare Is Nothing Then Exit Sub
        '--- Trasferisco il contenuto dell' Edit nella variabile Nome_Prg
        TrasferisciDati(pIstanzaSolare)

        ' Index 1 computes the ACS demand. Any index other than 0 then displays the instance
        ' values, so with index 0 the hand-entered monthly values stay untouched in the control.
        If cmbACS.SelectedIndex = 1 Then
            pIstanzaSolare.Calcola_ACS()
        End If
        If cmbACS.SelectedIndex <> 0 Then Visualizza_FabbisognoACS()

    End Sub

    ''' <summary>
    ''' Order matters: controllo must pass, then the ACS step (which also transfers all inputs),
    ''' then CalcolaTUTTO, then the results are shown. Application.DoEvents after each step lets the
    ''' progress ring repaint, and CalcolaTUTTO also receives that ring.
    ''' </summary>
    Sub Calcola()
        On Error Resume Next

        If Not controllo() Then Exit Sub


        CtrRisultati.Visible = False ' Nascondo i risultati perchè cambiano
        Refresh() 'ribadisco che li nascondo per qualche malefico motivo che per ora non ho compreso
        Application.DoEvents()
        CircularProgressItem1.Maximum = 10
        CircularProgressItem1.Value = 0
        CircularProgressItem1.Visible = True
        CircularProgressItem1.Refresh()
        RibbonBarCalcolo_Calcolo.Refresh()
        RibbonBarCalcolo_Calcolo.Update()
        RibbonBarCalcolo_Calcolo.Width = 300
        Application.DoEvents()

        CircularProgressItem1.Value += 1
        Application.DoEvents()
        Calcola_FabbisognoACS()


        CircularProgressItem1.Value += 1
        Application.DoEvents()

        ' An error that stops the calculation leaves the results hidden.
        If Not EseguiCalcoloTUTTO() Then
            CircularProgressItem1.Visible = False
            Exit Sub
        End If


        CircularProgressItem1.Value += 1
        Application.DoEvents()

        CircularProgressItem1.Value += 1
        Application.DoEvents()

        ' Results are filled while the control is hidden and made visible only once filling is
        ' done.
        CtrRisultati.Mostra_Risultati(pIstanzaSolare)
        CircularProgressItem1.Value += 1
        Application.DoEvents()

        CircularProgressItem1.Value += 1
        Application.DoEvents()

        CtrRisultati.Visible = True
        CircularProgressItem1.Visible = False
        Application.DoEvents()
        RibbonBarCalcolo_Calcolo.RecalcLayout()

    End Sub

    ''' <summary>
    ''' Runs the instance's full calculation. An error that stops it is shown and gives False.
    ''' </summary>
    Private Function EseguiCalcoloTUTTO() As Boolean
        ' Try/Catch is used here instead of Resume Next, so a failure inside CalcolaTUTTO stops it
        ' at once and does not run on into the next statement.
        Try
            pIstanzaSolare.CalcolaTUTTO(CircularProgressItem1)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
            Return False
        End Try
    End Function

#End Region 'Funzioni di calcolo

#Region "Apertura Libreria INPUT Archivio Nuovo"

    ''' <summary>
    ''' Restores every input to its new-project default, clears the obstacles and ends by clicking
    ''' the general-data tab from code. chkCalcoloAutomaticoAccumulo is set True, then False, then
    ''' True, so its final state is True.
    ''' </summary>
    Private Sub IO_Nuovo()
        On Error Resume Next

        'porto in grassetto h del pannello
        For i As Integer = 1 To gridPannelli.ColCount
            ' Header row 0, columns 1 to ColCount, is styled bold and gray.
            gridPannelli(0, i).Font.Bold = True
            gridPannelli(0, i).TextColor = Color.Gray
        Next

        cmbACS_Riscaldamento.SelectedIndex = 0
        txtRiflettanza.Text = 0.2

        chkCalcoloAutomaticoAccumulo.Checked = True 'per aggiornare la vnom

        initGridPannelli()
        cmbFrazACS.SelectedIndex = 0
        txtFrazioneFAnno_ACS.Value = 50

        cmbRISC.SelectedIndex = 0

        ' Each monthly control gets Reset followed by New_Load, the same reload call the
        ' Visualizza methods make after setting Valori.
        CtrDatiAnnualiRiscFraz1.Reset()
        CtrDatiAnnualiRiscFraz1.New_Load()

        CtrDatiAnnualiACS1.Reset()
        CtrDatiAnnualiACS1.New_Load()

        CtrDatiAnnualiFrazACS1.Reset()
        CtrDatiAnnualiFrazACS1.New_Load()

        txtFrazioneFAnno_ACS.Value = 50

        CtrDatiAnnualiRISC1.Reset()
        CtrDatiAnnualiRISC1.New_Load()

        '''''''''''''''''''''''''''''''''''''''''''''''''''''
        '' PULISCO ACCUMULO ''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        txtVbu.Text = ""
        txtVnom.Text = ""
        txtKboll.Text = ""
        txtTeta_s.Text = ""
        txtTeta_a.Text = ""
        txtSs.Text = ""
        txtds.Text = ""
        txtLambda_s.Text = ""

        chkRicavaKboll.Checked = False


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '''' Informazioni Impianto''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        cmbACS_Riscaldamento.SelectedIndex = 0
        cmbTipoDiSistema.SelectedIndex = 0
        chkCalcolaAreaMinimaNecessaria.Checked = False
        cmbConfigurazioneImpianto.SelectedIndex = 0
        cmbUbicazioneAccumulo.SelectedIndex = 0
        chkCalcoloAutomaticoAccumulo.Checked = False

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''' SCHEMA IMPIANTO ALTRO'''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'condizioni di circolazione
        cmbCircolazione.SelectedIndex = 0
        chkCircolatoreAmbieneRiscaldato.Checked = False

        ' Obstacles are cleared only when an instance exists. The current file name is emptied and
        ' the project is marked open.
        If pIstanzaSolare IsNot Nothing Then pIstanzaSolare.Ostacoli.Ostacoli.Clear()
        txtWaux_sol.Text = "" : pNomeFileCorrente = "" : pProgettoAperto = True


        txtFrazioneFAnno_RISC.Value = 50
        txtFrazioneFAnno_ACS.Value = 50
        chkCalcoloAutomaticoAccumulo.Checked = True ' Per accumulo

        'Statistiche
        If Not pSkippaStat Then

            ' The statistic is sent asynchronously and is skipped when pSkippaStat is set.
            Statistica.generaStatisticheAsync(CType(27, Statistica.E_STATISTICA), Abilitazione.EmailCliente(), Abilitazione.CodiceClienteStrong.ToString())

        End If
        TABDatiGenerali.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)

    End Sub

#End Region 'Apertura Libreria INPUT Archivio Nuovo

#Region "Calcolo Pannello Solare"

    ''' <summary>
    ''' Renders two sun-path bitmaps, one without and one with obstacles, and copies both from
    ''' Folder_Temp2 to folderTemp. It returns early if no municipality was searched, the name is
    ''' empty, or the municipality is not in the solar table.
    ''' </summary>
    Private Sub DisegnaESalva_CartaSolare()
        On Error Resume Next
        If p_MaiCercato Then Exit Sub

        If CtrDatiProgetto1.Comune = "" Then Exit Sub

        If Not Archivi.Elementi.Comune.Comune_Esiste_Solari_SqlCE(CtrDatiProgetto1.Comune) Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        SuperToolTip1.Hide()
        Application.DoEvents()
        Dim cartaSolarePRINCIPALE As ctrCartaSolare

        cartaSolarePRINCIPALE = New ctrCartaSolare(Archivi.Solare.clSolare.RecuperaLatitudineComune(CtrDatiProgetto1.Comune, p_DB_PerComune), CtrDatiProgetto1.Comune, p_Provincia)

        ' The 915 x 416 panel is centred on the form. For a 1200-wide form, x = 600 - 457.5 =
        ' 142.5, and the implicit conversion to Integer rounds this to the even value 142.
        D2DF.Location = New System.Drawing.Point((Me.Width / 2) - (915 / 2), (Me.Height / 2) - (416 / 2))
        ' The panel is shown, sized and brought to front, with DoEvents, before Foto draws into
        ' it. It is hidden again afterwards.
        D2DF.Visible = True
        D2DF.Size = New Point(915, 416)
        D2DF.BringToFront()
        Application.DoEvents()

        cartaSolarePRINCIPALE.Foto(D2DF, False, "cartasolare", False)
        D2DF.Visible = False

        ' Obstacles are assigned only after the first picture, so the first bitmap has none and
        ' the second has them.
        cartaSolarePRINCIPALE.Ostacoli = pIstanzaSolare.Ostacoli
        D2DF_ConOstruzioni.Location = New System.Drawing.Point((Me.Width / 2) - (915 / 2), (Me.Height / 2) - (416 / 2))
        D2DF_ConOstruzioni.Visible = True
        D2DF_ConOstruzioni.Size = New Point(915, 416)
        D2DF_ConOstruzioni.BringToFront()
        Application.DoEvents()
        cartaSolarePRINCIPALE.Foto(D2DF_ConOstruzioni, True, "cartasolareConOstruzioni", False)

        D2DF_ConOstruzioni.Visible = False
        ' The copied file names are the names passed to Foto with .bmp added.
        FileCopy(Path.Combine(Folder_Temp2, "cartasolare.bmp"), (Path.Combine(folderTemp, "cartasolare.bmp")))
        FileCopy(Path.Combine(Folder_Temp2, "cartasolareConOstruzioni.bmp"), (Path.Combine(folderTemp, "cartasolareConOstruzioni.bmp")))
        cartaSolarePRINCIPALE.Dispose()

        ' Under Resume Next the cursor is restored even when an earlier step failed.
        Me.Cursor = Cursors.Default

    End Sub

#End Region 'Calcolo Pannello Solare

#Region "Archivio"

    ''' <summary>
    ''' In demo mode without the solar module enabled, it switches to the panel tab and stops.
    ''' Otherwise, on OK from the archive dialog, it refills the collector combo, adds the local
    ''' panel to the instance and selects the new entry by its text.
    ''' </summary>
    Sub Archivio()
        On Error Resume Next

        If Demo() AndAlso Not Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.Solare, True) Then
            TabPannello.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
            Exit Sub
        End If

        Dim tmpStringa As String

        tmpStringa = ""
        Dim frm As New frmArchivioPannelloSolare(0)
        Dim Res As DialogResult

        Res = frm.ShowDialog
        If Res = System.Windows.Forms.DialogResult.OK Then

            ' The new entry is selected below by this "brand - model" text.
            tmpStringa = frm.txtMarca.Text & " - " & frm.txtModello.Text
            Archivi.Elementi.clPannelloSolare.RiempiComboCollettori(cmbCollettore, False)
            Archivi.Elementi.clPannelloSolare.aggiungiPannelloLocale(pIstanzaSolare, cmbCollettore)

            'carico nella combo dei collettori disponibili l'elemento appena inserito
            cmbCollettore.Text = tmpStringa

        End If
        frm.Dispose()
        frm = Nothing

    End Sub

    ''' <summary>
    ''' Sets the loop defaults (Ust 0, EtaLoop 80) and lets the instance load the collector data.
    ''' For non-archive collectors it then copies the coefficients into the pPannello_* fields, then
    ''' shows the loop values and recomputes ULoop from the area.
    ''' </summary>
    Private Sub CaricaDati_PannelloSolare()
        On Error Resume Next

        p_strTipoCollettore = CType(cmbCollettore.Text, String)
        pPannello_Ust = 0
        pPannello_EtaLoop = 80


        ' With the minimum area to be calculated, ULoop is set to 0, because
        ' Aggiorna_ULoop_RispettoArea does not recompute it in that mode.
        If chkCalcolaAreaMinimaNecessaria.Checked Then
            pPannello_ULoop = 0
        End If

        ' Ids -1 to -4 each pass the same id to CaricaDati_PannelloSolare_STANDARD. Any other id
        ' marks the collector as coming from the archive and goes through SelezionaPannello.
        Select Case CType(cmbCollettore.SelectedItem, Strumenti.clElementoCombo).Id
            Case -1
                If pIstanzaSolare IsNot Nothing Then pIstanzaSolare.CaricaDati_PannelloSolare_STANDARD(-1, True)

            Case -2
                If pIstanzaSolare IsNot Nothing Then pIstanzaSolare.CaricaDati_PannelloSolare_STANDARD(-2, True)

            Case -3
                If pIstanzaSolare IsNot Nothing Then pIstanzaSolare.CaricaDati_PannelloSolare_STANDARD(-3, True)

            Case -4
                If pIstanzaSolare IsNot Nothing Then pIstanzaSolare.CaricaDati_PannelloSolare_STANDARD(-4, True)

            Case Else
                If pIstanzaSolare IsNot Nothing Then pIstanzaSolare.Collettore_DaArchivio = True
                SelezionaPannello(CType(cmbCollettore.SelectedItem, Strumenti.clElementoCombo).Id)

        End Select


        ' For non-archive collectors the coefficients are taken from the instance just loaded. For
        ' archive collectors this block is skipped, and the pPannello_* fields keep their current
        ' values.
        If Archivi.clServizio.SelezionatoCollettoreSol_DaArchivio(cmbCollettore) = False Then

            If pIstanzaSolare IsNot Nothing Then
                pPannello_Eta0 = pIstanzaSolare.Eta0
                pPannello_a1 = pIstanzaSolare.a1
                pPannello_a2 = pIstanzaSolare.a2
                pPannello_IAM = pIstanzaSolare.IAM
                pPannello_EtaLoop = pIstanzaSolare.EtaLoop
                pPannello_Ust = pIstanzaSolare.Ust
            End If

        End If


        txtEtaLoop.Text = Format(pPannello_EtaLoop, "#,##0.00")
        txtULoop.Text = Format(pPannello_ULoop, "#,##0.000")
        txtUst.Text = Format(pPannello_Ust, "#,##0.000")
        Aggiorna_ULoop_RispettoArea()

    End Sub

    ''' <summary>
    ''' Runs only when the area comes from the grid. It sets ULoop = a1 + 40*a2 + (5 + 0.5*A)/A,
    ''' where A is the total area; for example a1 = 4, a2 = 0.01 and A = 10 give 4 + 0.4 + 1 = 5.4.
    ''' A zero or negative area leaves ULoop unchanged and avoids dividing by zero.
    ''' </summary>
    Private Sub Aggiorna_ULoop_RispettoArea()
        On Error Resume Next
        If chkCalcolaAreaMinimaNecessaria.Checked = False Then

            Dim dblAreaTot As Double
            Dim intNumPann As Double

            CalcolaAreaENumeroPannelli(dblAreaTot, intNumPann)
            If dblAreaTot > 0 Then pPannello_ULoop = pPannello_a1 + 40 * pPannello_a2 + (5 + 0.5 * dblAreaTot) / dblAreaTot


        End If

    End Sub

#End Region 'Archivio

End Class
End Namespace
