' Loads a heat pump generator into this user control and writes a few of its settings back. Mostra
' pauses the data listener and layout, then fills the combos, fields and grids from
' istanzaGeneratore. Cooling values come from istanzaGeneratoreRev when one is attached, and from
' istanzaGeneratore otherwise. At the end it restarts the listener and clears the modified flag.
' The CreaTabella routines build a temporary clPompaDiCalore from the values on screen, have it
' compute a correction table and show that table without changing the stored generator. Each
' Mostra helper copies one of the model's arrays into its grid; RegistraCc14825 and the Registra
' routines do the reverse.
Option Strict Off
Option Explicit On
Imports Termolog.Archivi

Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Every assignment in this method happens between SospendiListener and AttivaListener.
    ''' FlipModificato(False) runs last, after the listener is back on, so the loaded values leave
    ''' the control unmodified. Statement order matters: several later calls read controls set
    ''' earlier in the method.
    ''' </summary>
    Public Sub Mostra()
        ' On Error Resume Next

        Me.dataListener.SospendiListener()

        ' Paired with ResumeLayout near the end, so WinForms lays the control out once, after all
        ' fields and grids are filled, instead of after each change.
        Me.SuspendLayout()

        ' The additional-documents control gets both instances, including istanzaGeneratoreRev,
        ' which may be Nothing.
        CtrGEN_DatiAggiuntiviDocumenti1.init(istanzaGeneratore, istanzaGeneratoreRev)
        ' Set this early because MostraCdEndo, further down, checks this checkbox rather than the
        ' stored flag to decide whether to fill the endothermic grid.
        Me.chkEndotermico.Checked = istanzaGeneratore.boolEndotermico

        ' The combos are filled before their Text is set further down, so that the Text
        ' assignments can match an existing entry.
        Me.CaricaTipologia()

        Me.CaricaCombustibiliNellaCombo()

        ' Each grid is initialised before MostraEfficienze and the cooling block write into its
        ' cells.
        Me.initGrid(Me.gridCopGue)
        Me.initGrid(Me.gridPutile)
        Me.initGrid(Me.gridPTU)
        Me.initGrid(Me.gridAUX)

        Me.initGrid(Me.gridEER)

        Me.txtNome.Text = istanzaGeneratore.NomeGeneratore
        Me.txtCENED2_AnnoCostruzione.Value = istanzaGeneratore.AnnoCostruzione

        Me.cmbTipologia.Text = clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(istanzaGeneratore.Tipo_Fonte_Fluido)

        ' Index 0 is forced when the generator has storage or the fluid is not water. Only a water
        ' pump without storage follows TipoPozzoCaldo_RISC. A value matching neither Case leaves
        ' the current selection unchanged.
        If istanzaGeneratore.boolHoAccumulo_2013 OrElse istanzaGeneratore.FluidoPompa <> clPompaDiCalore.E_FluidoPompa.x_acqua Then
            Me.cmbTipoPozzoCaldo.SelectedIndex = 0
        Else
            Select Case istanzaGeneratore.TipoPozzoCaldo_RISC
                Case clPompaDiCalore.e_Tipo_PozzoCaldo.Con_Accumulo
                    Me.cmbTipoPozzoCaldo.SelectedIndex = 0
                Case clPompaDiCalore.e_Tipo_PozzoCaldo.Senza_Accumulo
                    Me.cmbTipoPozzoCaldo.SelectedIndex = 1
            End Select
        End If

        Me.cmbSorgenteFredda.Text = clPompaDiCalore.FonteEnergia_Da_Enum_a_String(istanzaGeneratore.FonteEnergia)
        ' Takes the index that the previous line's Text match produced, so it reflects the loaded
        ' source rather than any earlier user choice.
        pUltimoIndexcmbSorgenteFredda = Me.cmbSorgenteFredda.SelectedIndex

        ' The two radio buttons always get opposite values from the same flag, so exactly one of
        ' them is checked.
        Me.RadioButtonTemperatureSorgenteFredda.Checked = istanzaGeneratore.ConoscoTemperaturaTerreno
        Me.RadioButtonTerreno.Checked = Not istanzaGeneratore.ConoscoTemperaturaTerreno

        ' Indices 0 to 11 are read one per text box, so TemperaturaProgettoSorgenteFredda must
        ' hold at least 12 elements or this line throws.
        Me.txtTProgettoSorgenteFredda0.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(0)
        Me.txtTProgettoSorgenteFredda1.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(1)
        Me.txtTProgettoSorgenteFredda2.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(2)
        Me.txtTProgettoSorgenteFredda3.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(3)
        Me.txtTProgettoSorgenteFredda4.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(4)
        Me.txtTProgettoSorgenteFredda5.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(5)
        Me.txtTProgettoSorgenteFredda6.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(6)
        Me.txtTProgettoSorgenteFredda7.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(7)
        Me.txtTProgettoSorgenteFredda8.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(8)
        Me.txtTProgettoSorgenteFredda9.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(9)
        Me.txtTProgettoSorgenteFredda10.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(10)
        Me.txtTProgettoSorgenteFredda11.Value = istanzaGeneratore.TemperaturaProgettoSorgenteFredda(11)

        ' TipoTerreno is stored starting at 1 while the combo index starts at 0, so stored 1
        ' selects index 0. A stored 0 gives -1, which clears the selection.
        Me.cmbTipoTerreno.SelectedIndex = istanzaGeneratore.TipoTerreno - 1
        Me.txtQuota.Value = istanzaGeneratore.QuotaInterramento

        ' Unlike TipoTerreno, TipoMacchina and TipoFunzionamento are used directly as indices, so
        ' their stored values start at 0.
        Me.cmbTipoMacchina.SelectedIndex = istanzaGeneratore.TipoMacchina
        Me.txtTGen.Value = istanzaGeneratore.TGen

        Me.cmbFunzionamentoPompa.SelectedIndex = istanzaGeneratore.TipoFunzionamento

        Me.RadioButtonCalcoloSemplificato.Checked = istanzaGeneratore.CalcoloSemplificatoCopGue
        Me.RadioButtonCalcoloAnalitico.Checked = Not istanzaGeneratore.CalcoloSemplificatoCopGue

        Me.chkSemplificatoLock.Locked = istanzaGeneratore.ValutazioneAutomaticaSemplificato

        ' Runs after the simplified/analytic radio buttons and the lock have been set, so it works
        ' on the loaded state.
        Sistema_CalcoloSemplificato(False)

        Me.txtPsempl.Value = istanzaGeneratore.PUtileSemplificato
        Me.txtCOPRiscsempl.Value = istanzaGeneratore.CopGueSemplificato

        MostraEfficienze(istanzaGeneratore)

        Me.txtTMin.Value = istanzaGeneratore.ThetaHCutOffMin
        Me.txtTCutOffmax.Value = istanzaGeneratore.ThetaHCutOffMax
        Me.txtWAux.Value = istanzaGeneratore.AusiliariElettrici_H_C

        Me.ScriviCOPoGUE()

        TabControlCorrezione_Tabs()
        TabControlEfficienzaPotenze_Tabs()
        ' The Cc controls are loaded only for compression pumps. Exactly one of the three radio
        ' buttons ends up checked. If CalcoloClimaUNI14825 is set, RadioButtonCalcolo14825 wins.
        ' Otherwise CcDichiarato picks between declared Cc and declared fCOP.
        If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione Then
            Me.RadioButtonCcDichiarato.Checked = istanzaGeneratore.CcDichiarato AndAlso Not istanzaGeneratore.CalcoloClimaUNI14825
            Me.RadioButtonFCopDichiarato.Checked = Not istanzaGeneratore.CcDichiarato AndAlso Not istanzaGeneratore.CalcoloClimaUNI14825

            Me.chkCcLock.Locked = istanzaGeneratore.ValutazioneAutomaticaCc
            Me.RadioButtonCalcolo14825.Checked = istanzaGeneratore.CalcoloClimaUNI14825
            ' The single txtCc box holds Cc for water pumps and Cd for other fluids.
            ' CreaTabella_Cc reverses the same mapping when it reads the box back.
            If Not chkCcLock.Locked Then
                If istanzaGeneratore.FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua Then
                    Me.txtCc.Value = istanzaGeneratore.Cc
                Else
                    Me.txtCc.Value = istanzaGeneratore.Cd
                End If
            Else
                ' When the lock is on, the stored Cc/Cd is not copied. Sistema_Cc_Cd(True) sets
                ' the box instead.
                Me.Sistema_Cc_Cd(True)
            End If
        End If

        Me.txtAef.Value = istanzaGeneratore.AEF
        Me.txtTCutOffmin.Value = istanzaGeneratore.ThetaCutOff

        Me.txtCaricoMinimoMod.Value = istanzaGeneratore.CaricoMinimoModulazione

        Me.initGrid(Me.gridCCEndo)

        Me.txtPercentualeRecuperabile.Value = istanzaGeneratore.PercentualeRecuperabile
        Me.cmbTipoCombustibile.Text = istanzaGeneratore.Combustibile

        ' MostraCc returns at once for absorption pumps and MostraCd returns at once for
        ' compression pumps, so calling both here fills only the grid that matches TipoPompa.
        MostraCc14825(istanzaGeneratore)
        MostraCc(istanzaGeneratore)

        MostraCd(istanzaGeneratore)

        MostraCdEndo(istanzaGeneratore)

        ' Runs only after the Cc, Cd and endothermic grids are filled, so it sees the loaded
        ' tables.
        Sistema_Cc_Cd(False)

        Me.txtPnominale.TextBox.Value = istanzaGeneratore.PUtileNominale
        Me.txtCOPRisc.TextBox.Value = istanzaGeneratore.CopGueNominale

        ' ************ PARAMETRI RAFFRESCAMENTO *****************
        If IsNothing(istanzaGeneratoreRev) Then
            'RAFFRESCAMENTO
            Me.cmbD_1_1.SelectedIndex = istanzaGeneratore.RAFF_D_1_1
            ' This branch reads cooling values from istanzaGeneratore; the Else branch reads the
            ' same fields, in the same order, from istanzaGeneratoreRev. A new cooling field must
            ' be added to both branches or it will load in only one case.
            Me.chkD_1_2.Checked = istanzaGeneratore.RAFF_D_1_2
            Me.txt_D_1_2.TextBox.Value = istanzaGeneratore.RAFF_D_1_2_L
            Me.chkD_1_3.Checked = istanzaGeneratore.RAFF_D_1_3
            Me.txt_D_1_3.TextBox.Value = istanzaGeneratore.RAFF_D_1_3_Perc
            Me.chkD_1_4.Checked = istanzaGeneratore.RAFF_D_1_4
            Me.txt_D_1_4.TextBox.Value = istanzaGeneratore.RAFF_D_1_4_Perc

            Me.cmbD_2_1.SelectedIndex = istanzaGeneratore.RAFF_D_2_1
            Me.chkD_2_2.Checked = istanzaGeneratore.RAFF_D_2_2
            Me.txt_D_2_2.TextBox.Value = istanzaGeneratore.RAFF_D_2_2_L
            Me.chkD_2_3.Checked = istanzaGeneratore.RAFF_D_2_3
            Me.txt_D_2_3.TextBox.Value = istanzaGeneratore.RAFF_D_2_3_Perc
            Me.chkD_2_4.Checked = istanzaGeneratore.RAFF_D_2_4
            Me.txt_D_2_4.TextBox.Value = istanzaGeneratore.RAFF_D_2_4_Perc
            Me.txt_D_2_4b.TextBox.Value = istanzaGeneratore.RAFF_D_2_4_Fatt
            Me.chkD_2_5.Checked = istanzaGeneratore.RAFF_D_2_5
            Me.txt_D_2_5.TextBox.Value = istanzaGeneratore.RAFF_D_2_5_Perc
            Me.chkD_2_6.Checked = istanzaGeneratore.RAFF_D_2_6

            Me.chk_D_3_1.Checked = istanzaGeneratore.RAFF_D_3_1
            Me.txt_D_3_1.TextBox.Value = istanzaGeneratore.RAFF_D_3_1_Teta
            Me.txt_D_3_1b.TextBox.Value = istanzaGeneratore.RAFF_D_3_1_Fatt
            Me.chk_D_3_2.Checked = istanzaGeneratore.RAFF_D_3_2
            Me.txt_D_3_2.TextBox.Value = istanzaGeneratore.RAFF_D_3_2_Perc
            Me.chk_D_3_3.Checked = istanzaGeneratore.RAFF_D_3_3
            Me.txt_D_3_3.TextBox.Value = istanzaGeneratore.RAFF_D_3_3_Perc
            Me.chk_D_3_4.Checked = istanzaGeneratore.RAFF_D_3_4
            Me.txt_D_3_4.TextBox.Value = istanzaGeneratore.RAFF_D_3_4_L

            Me.chk_D_4_1.Checked = istanzaGeneratore.RAFF_D_4_1
            Me.txt_D_4_1.TextBox.Value = istanzaGeneratore.RAFF_D_4_1_Teta
            Me.txt_D_4_1b.TextBox.Value = istanzaGeneratore.RAFF_D_4_1_Fatt
            Me.chk_D_4_2.Checked = istanzaGeneratore.RAFF_D_4_2
            Me.txt_D_4_2.TextBox.Value = istanzaGeneratore.RAFF_D_4_2_Perc
            Me.chk_D_4_3.Checked = istanzaGeneratore.RAFF_D_4_3
            Me.txt_D_4_3.TextBox.Value = istanzaGeneratore.RAFF_D_4_3_Teta
            Me.txt_D_4_3b.TextBox.Value = istanzaGeneratore.RAFF_D_4_3_Fatt
            Me.chk_D_4_4.Checked = istanzaGeneratore.RAFF_D_4_4
            Me.txt_D_4_4.TextBox.Value = istanzaGeneratore.RAFF_D_4_4_Perc
            Me.chk_D_4_5.Checked = istanzaGeneratore.RAFF_D_4_5

            ' Rows start at 1 while the arrays start at 0, so row r shows element r-1.
            ' RAFF_FCEER's length sets the row count, and RAFF_EER, RAFF_T1EER and RAFF_T2EER must
            ' be at least that long. The formats give 0, 3 and 1 decimals; for example, 2.5 shows
            ' as 2.500 in the EER column.
            Me.gridEER.RowCount = istanzaGeneratore.RAFF_FCEER.Length
            For r As Integer = 1 To Me.gridEER.RowCount
                Me.gridEER(r, 1).CellValue = istanzaGeneratore.RAFF_FCEER(r - 1).ToString("N0")
                Me.gridEER(r, 2).CellValue = istanzaGeneratore.RAFF_EER(r - 1).ToString("N3")
                Me.gridEER(r, 3).CellValue = istanzaGeneratore.RAFF_T1EER(r - 1).ToString("N1")
                Me.gridEER(r, 4).CellValue = istanzaGeneratore.RAFF_T2EER(r - 1).ToString("N1")
            Next

            Me.txtPMacchinaFrigo.TextBox.Value = istanzaGeneratore.RAFF_PotNom

            Me.txtGUERaff.TextBox.Value = istanzaGeneratore.RAFF_GUE
            Me.txtCdRaff.Value = istanzaGeneratore.RAFF_Cd

            Me.chkImponiCdRaff.Checked = istanzaGeneratore.RAFF_Imponi_Cd

            Me.cmbFunzionamentoPompa_RAFF.Text = clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(istanzaGeneratore.RAFF_Funzionamento)
        Else
            Me.cmbD_1_1.SelectedIndex = istanzaGeneratoreRev.RAFF_D_1_1
            Me.chkD_1_2.Checked = istanzaGeneratoreRev.RAFF_D_1_2
            Me.txt_D_1_2.TextBox.Value = istanzaGeneratoreRev.RAFF_D_1_2_L
            Me.chkD_1_3.Checked = istanzaGeneratoreRev.RAFF_D_1_3
            Me.txt_D_1_3.TextBox.Value = istanzaGeneratoreRev.RAFF_D_1_3_Perc
            Me.chkD_1_4.Checked = istanzaGeneratoreRev.RAFF_D_1_4
            Me.txt_D_1_4.TextBox.Value = istanzaGeneratoreRev.RAFF_D_1_4_Perc

            Me.cmbD_2_1.SelectedIndex = istanzaGeneratoreRev.RAFF_D_2_1
            Me.chkD_2_2.Checked = istanzaGeneratoreRev.RAFF_D_2_2
            Me.txt_D_2_2.TextBox.Value = istanzaGeneratoreRev.RAFF_D_2_2_L
            Me.chkD_2_3.Checked = istanzaGeneratoreRev.RAFF_D_2_3
            Me.txt_D_2_3.TextBox.Value = istanzaGeneratoreRev.RAFF_D_2_3_Perc
            Me.chkD_2_4.Checked = istanzaGeneratoreRev.RAFF_D_2_4
            Me.txt_D_2_4.TextBox.Value = istanzaGeneratoreRev.RAFF_D_2_4_Perc
            Me.txt_D_2_4b.TextBox.Value = istanzaGeneratoreRev.RAFF_D_2_4_Fatt
            Me.chkD_2_5.Checked = istanzaGeneratoreRev.RAFF_D_2_5
            Me.txt_D_2_5.TextBox.Value = istanzaGeneratoreRev.RAFF_D_2_5_Perc
            Me.chkD_2_6.Checked = istanzaGeneratoreRev.RAFF_D_2_6

            Me.chk_D_3_1.Checked = istanzaGeneratoreRev.RAFF_D_3_1
            Me.txt_D_3_1.TextBox.Value = istanzaGeneratoreRev.RAFF_D_3_1_Teta
            Me.txt_D_3_1b.TextBox.Value = istanzaGeneratoreRev.RAFF_D_3_1_Fatt
            Me.chk_D_3_2.Checked = istanzaGeneratoreRev.RAFF_D_3_2
            Me.txt_D_3_2.TextBox.Value = istanzaGeneratoreRev.RAFF_D_3_2_Perc
            Me.chk_D_3_3.Checked = istanzaGeneratoreRev.RAFF_D_3_3
            Me.txt_D_3_3.TextBox.Value = istanzaGeneratoreRev.RAFF_D_3_3_Perc
            Me.chk_D_3_4.Checked = istanzaGeneratoreRev.RAFF_D_3_4
            Me.txt_D_3_4.TextBox.Value = istanzaGeneratoreRev.RAFF_D_3_4_L

            Me.chk_D_4_1.Checked = istanzaGeneratoreRev.RAFF_D_4_1
            Me.txt_D_4_1.TextBox.Value = istanzaGeneratoreRev.RAFF_D_4_1_Teta
            Me.txt_D_4_1b.TextBox.Value = istanzaGeneratoreRev.RAFF_D_4_1_Fatt
            Me.chk_D_4_2.Checked = istanzaGeneratoreRev.RAFF_D_4_2
            Me.txt_D_4_2.TextBox.Value = istanzaGeneratoreRev.RAFF_D_4_2_Perc
            Me.chk_D_4_3.Checked = istanzaGeneratoreRev.RAFF_D_4_3
            Me.txt_D_4_3.TextBox.Value = istanzaGeneratoreRev.RAFF_D_4_3_Teta
            Me.txt_D_4_3b.TextBox.Value = istanzaGeneratoreRev.RAFF_D_4_3_Fatt
            Me.chk_D_4_4.Checked = istanzaGeneratoreRev.RAFF_D_4_4
            Me.txt_D_4_4.TextBox.Value = istanzaGeneratoreRev.RAFF_D_4_4_Perc
            Me.chk_D_4_5.Checked = istanzaGeneratoreRev.RAFF_D_4_5

            ' Same grid layout as the istanzaGeneratore branch, with every array taken from the
            ' Rev instance.
            Me.gridEER.RowCount = istanzaGeneratoreRev.RAFF_FCEER.Length
            For r As Integer = 1 To Me.gridEER.RowCount
                Me.gridEER(r, 1).CellValue = istanzaGeneratoreRev.RAFF_FCEER(r - 1).ToString("N0")
                Me.gridEER(r, 2).CellValue = istanzaGeneratoreRev.RAFF_EER(r - 1).ToString("N3")
                Me.gridEER(r, 3).CellValue = istanzaGeneratoreRev.RAFF_T1EER(r - 1).ToString("N1")
                Me.gridEER(r, 4).CellValue = istanzaGeneratoreRev.RAFF_T2EER(r - 1).ToString("N1")
            Next

            Me.txtPMacchinaFrigo.TextBox.Value = istanzaGeneratoreRev.RAFF_PotNom

            Me.txtGUERaff.TextBox.Value = istanzaGeneratoreRev.RAFF_GUE
            Me.txtCdRaff.Value = istanzaGeneratoreRev.RAFF_Cd

            Me.chkImponiCdRaff.Checked = istanzaGeneratoreRev.RAFF_Imponi_Cd

            Me.cmbFunzionamentoPompa_RAFF.Text = clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(istanzaGeneratoreRev.RAFF_Funzionamento)
        End If

        ' The two panels take opposite values from one comparison. A vapour-compression heat pump
        ' shows the EER panel, and every other category shows the GUE panel.
        PanelGUE.Visible = istanzaGeneratore.categoria <> clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
        PanelEER.Visible = istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

        ' The chart is cleared before Grafico draws, so curves from a previously shown generator
        ' do not remain.
        CtrChartEER.SvuotaGrafico()
        Me.Grafico()

        ' Called again after the cooling grids and panel visibility are set, since
        ' MostraEfficienze's earlier call came before those changes.
        Me.sistemaAltezzaPanelTabelle()

        Me.ResumeLayout()

        Me.dataListener.AttivaListener()

        FlipModificato(False)
    End Sub

    ''' <summary>
    ''' Runs only while declared Cc is selected. Compression pumps get the Cc table and absorption
    ''' pumps the Cd table; any other TipoPompa produces neither.
    ''' </summary>
    Private Sub CreaTabella_Cc_Cd()
        ' On Error Resume Next

        If Not RadioButtonCcDichiarato.Checked Then
            Exit Sub
        End If

        If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione Then
            Me.CreaTabella_Cc()
        End If

        If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Assorbimento Then
            Me.CreaTabella_Cd()
        End If

    End Sub

    ''' <summary>
    ''' The temporary pump has empty names, the vapour-compression category and service H. It
    ''' receives only the operating mode, minimum modulation load, fluid and Cc/Cd from the screen.
    ''' The table it computes is shown in gridCc, and istanzaGeneratore is not changed.
    ''' </summary>
    Private Sub CreaTabella_Cc()
        ' On Error Resume Next

        Dim LaPompaTmp As New clPompaDiCalore("", "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)

        LaPompaTmp.TipoFunzionamento = Me.cmbFunzionamentoPompa.SelectedIndex

        LaPompaTmp.CaricoMinimoModulazione = Me.txtCaricoMinimoMod.Value

        LaPompaTmp.FluidoPompa = Fluido

        ' Mirrors Mostra: for a water pump the box's value goes into Cc, otherwise into Cd.
        If LaPompaTmp.FluidoPompa = clPompaDiCalore.E_FluidoPompa.x_acqua Then
            LaPompaTmp.Cc = Me.txtCc.Value
        Else
            LaPompaTmp.Cd = Me.txtCc.Value
        End If

        LaPompaTmp.CreaTabellaCcCompressione()
        MostraCc(LaPompaTmp)

    End Sub

    ''' <summary>
    ''' Absorption version: only the operating mode is copied to the temporary pump before it
    ''' computes its Cd table for gridCd.
    ''' </summary>
    Private Sub CreaTabella_Cd()
        ' On Error Resume Next

        Dim LaPompaTmp As New clPompaDiCalore("", "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)

        LaPompaTmp.TipoFunzionamento = Me.cmbFunzionamentoPompa.SelectedIndex

        LaPompaTmp.CreaTabellaCdAssorbimento()
        MostraCd(LaPompaTmp)

    End Sub

    Private Sub MostraCc(ByVal LaPompa As clPompaDiCalore)
        ' On Error Resume Next
        If (istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Assorbimento) Then Return

        ' Re-initialised before the copy, so the table shown comes entirely from LaPompa.
        initGrid(Me.gridCc)

        ' Syncfusion grids are indexed (row, column), so the ten values fill columns 1 to 10 of
        ' row 1. aCc must hold at least 10 elements.
        For i As Integer = 1 To 10
            Me.gridCc(1, i).CellValue = LaPompa.aCc(i - 1)
        Next

    End Sub

    Private Sub MostraCd(ByVal LaPompa As clPompaDiCalore)
        ' On Error Resume Next
        If (istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione) Then Return

        initGrid(Me.gridCd)

        For i As Integer = 1 To 10
            Me.gridCd(1, i).CellValue = LaPompa.aCd(i - 1)
        Next

    End Sub

    Private Sub MostraCdEndo(ByVal LaPompa As clPompaDiCalore)
        ' On Error Resume Next
        If Not chkEndotermico.Checked Then Exit Sub
        ' Skipped while the endothermic checkbox is cleared, so gridCCEndo then keeps only what
        ' initGrid gave it.
        initGrid(Me.gridCCEndo)

        ' Copies the 3 by 2 aCcEndo array into rows 1 to 3 and columns 1 to 2, each shifted by
        ' one. For example, aCcEndo(0, 1) goes to cell (1, 2).
        For i As Integer = 1 To 3

            For j As Integer = 1 To 2

                gridCCEndo(i, j).CellValue = LaPompa.aCcEndo(i - 1, j - 1)

            Next

        Next

    End Sub


    Private Sub MostraCc14825(ByVal LaPompa As clPompaDiCalore)
        ' On Error Resume Next
        initGrid(Me.grid14825)
        ' One grid row per TRif entry, with columns 2 to 7 holding PLR, PUtile, partial COP, full
        ' COP, CR and fCOP. Column 1 is not written here. RegistraCc14825 reads back the same
        ' columns, so a column change must be made in both places.
        For r As Integer = 0 To LaPompa.DatiCalcoloUNI14825.TRif.Length - 1
            Me.grid14825(2, r + 1).Text = LaPompa.DatiCalcoloUNI14825.PLR(r)
            Me.grid14825(3, r + 1).Text = LaPompa.DatiCalcoloUNI14825.PUtile(r)
            Me.grid14825(4, r + 1).Text = LaPompa.DatiCalcoloUNI14825.CopParziale(r)
            Me.grid14825(5, r + 1).Text = LaPompa.DatiCalcoloUNI14825.CopPieno(r)
            Me.grid14825(6, r + 1).Text = LaPompa.DatiCalcoloUNI14825.CR(r)
            Me.grid14825(7, r + 1).Text = LaPompa.DatiCalcoloUNI14825.fCOP(r)
        Next

    End Sub

    Private Sub RegistraCc14825()
        ' On Error Resume Next
        For r As Integer = 0 To istanzaGeneratore.DatiCalcoloUNI14825.TRif.Length - 1
            ' With Option Strict Off, the cell text is converted implicitly to each array's
            ' element type. A cell whose text cannot be converted makes the assignment throw.
            istanzaGeneratore.DatiCalcoloUNI14825.PLR(r) = Me.grid14825(2, r + 1).Text
            istanzaGeneratore.DatiCalcoloUNI14825.PUtile(r) = Me.grid14825(3, r + 1).Text
            istanzaGeneratore.DatiCalcoloUNI14825.CopParziale(r) = Me.grid14825(4, r + 1).Text
            istanzaGeneratore.DatiCalcoloUNI14825.CopPieno(r) = Me.grid14825(5, r + 1).Text
            istanzaGeneratore.DatiCalcoloUNI14825.CR(r) = Me.grid14825(6, r + 1).Text
            istanzaGeneratore.DatiCalcoloUNI14825.fCOP(r) = Me.grid14825(7, r + 1).Text
        Next

    End Sub

    ''' <summary>
    ''' Rows follow TFredda starting at grid row 2, and columns follow TCalda starting at column 1.
    ''' For example, CopGue(0, 0) lands in cell (2, 1). Values use three decimals, so 3.14159
    ''' appears as 3.142. All four grids share this layout.
    ''' </summary>
    Private Sub MostraEfficienze(ByVal LaPompa As clPompaDiCalore)
        ' On Error Resume Next

        Dim i, j As Integer

        For i = 0 To LaPompa.TFredda.Count - 1
            For j = 0 To LaPompa.TCalda.Count - 1
                Me.gridCopGue(i + 2, j + 1).Text = LaPompa.CopGue(i, j).ToString("0.000")
                Me.gridCopGue(i + 2, j + 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next
        Next

        For i = 0 To LaPompa.TFredda.Count - 1
            For j = 0 To LaPompa.TCalda.Count - 1
                Me.gridPutile(i + 2, j + 1).Text = LaPompa.PUtile(i, j).ToString("0.000")
                Me.gridPutile(i + 2, j + 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next
        Next

        For i = 0 To LaPompa.TFredda.Count - 1
            For j = 0 To LaPompa.TCalda.Count - 1
                Me.gridPTU(i + 2, j + 1).Text = LaPompa.PTU(i, j).ToString("0.000")
                Me.gridPTU(i + 2, j + 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next
        Next

        For i = 0 To LaPompa.TFredda.Count - 1
            For j = 0 To LaPompa.TCalda.Count - 1
                Me.gridAUX(i + 2, j + 1).Text = LaPompa.PAux(i, j).ToString("0.000")
                Me.gridAUX(i + 2, j + 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Next
        Next

        Me.sistemaAltezzaPanelTabelle()

    End Sub

    ''' <summary>
    ''' Always stores the source and fluid. Energia_Cambiata is raised only when raise is True, and
    ''' the default is False, so callers must ask for the event.
    ''' </summary>
    Private Sub RegistraEnergia(Optional ByVal raise As Boolean = False)
        ' On Error Resume Next

        Registra_FonteEnergia_FluidoPompa()

        If raise Then
            RaiseEvent Energia_Cambiata()
        End If

    End Sub



    ''' <summary>
    ''' When istanzaGeneratoreRev is attached, it gets the same Sorgente and Fluido as the main
    ''' instance, so the two stay aligned on these two fields.
    ''' </summary>
    Private Sub Registra_FonteEnergia_FluidoPompa()
        ' On Error Resume Next
        istanzaGeneratore.FonteEnergia = Sorgente
        istanzaGeneratore.FluidoPompa = Fluido

        If Not IsNothing(istanzaGeneratoreRev) Then
            istanzaGeneratoreRev.FonteEnergia = Sorgente
            istanzaGeneratoreRev.FluidoPompa = Fluido
        End If
    End Sub


    ''' <summary>
    ''' Copies the checkbox into boolEndotermico. This is the reverse of what Mostra does when it
    ''' loads the control.
    ''' </summary>
    Private Sub Registra_Endotermico()
        ' On Error Resume Next
        istanzaGeneratore.boolEndotermico = Me.chkEndotermico.Checked
    End Sub

End Class
