' Splits the building's centralized cooling results among its property units. Each unit gets a
' share in proportion to its own seasonal cooling need. The building-level routine runs first and
' stores the cooling generation efficiencies, Eta_g_C_nren and Eta_g_C_ren, on
' Edificio.out_UnitaCalcoloC_2013. The per-unit routine then reads those efficiencies to turn each
' unit's cooling need into primary energy. It also scales CO2 and per-fuel delivered energy by the
' unit's share, and adds the unit's own lighting, transport and ventilation values unscaled. All
' routines share the swrScrivi trace writer, the AbilitaTXT switch, CosaCalcolo, istanzaINVOLUCRO
' and the progress display.
Imports System.Drawing.Printing
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports System.Runtime.CompilerServices
Imports Syncfusion.XlsIO.Parser.Biff_Records

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Gets each generation efficiency as the building's effective cooling need divided by the
    ''' matching seasonal primary energy. For example, a need of 12000 and a non-renewable primary
    ''' energy of 15000 give Eta_g_C_nren = 0.8. Epix5_Certificazione_CasoB_H_AUT_C_CEN divides by
    ''' these results, so this routine must run before it for the current CosaCalcolo.
    ''' </summary>
    Private Sub Epix5_Certificazione_CasoB_H_AUT_C_CEN_Eta_g_C()
        ' With On Error Resume Next, a failing statement is skipped and the next one runs. A
        ' writer that failed to open or a missing progress bar therefore never stops the
        ' calculation, and errors are not reported.
        On Error Resume Next
        'Caso B Epix5
        'Questa routine e' simile Epix5_Certificazione_per_Compatibilita_2008
        'Riscaldamento Autonomo->Option Button = [CASO B]   sp
        'Progetto 2011
        Dim NomeFileTxt As String
        '***************************************************************************** 
        If Me.AbilitaTXT = True Then
            ' The trace file is built only when AbilitaTXT is set, and every later write checks
            ' the same flag.
            NomeFileTxt = Me.CreaNomeTxt_2013("Certificazione_H_AUT_C_CEN_Eta_g_C", False)
            ' Opening with append set to False overwrites any earlier trace of the same name, and
            ' the writer is kept in the shared swrScrivi field.
            swrScrivi = New System.IO.StreamWriter(NomeFileTxt & ".txt", False)
        End If


        ' A zero primary energy skips the division, so the efficiency keeps whatever value it
        ' already held instead of becoming infinity or NaN.
        If Edificio.out_UnitaCalcoloC_2013.Qp_Primario_Stagionale_nren <> 0 Then
            Edificio.out_UnitaCalcoloC_2013.Eta_g_C_nren = istanzaINVOLUCRO.outINV_C(CosaCalcolo) / Edificio.out_UnitaCalcoloC_2013.Qp_Primario_Stagionale_nren
        End If

        ' The renewable efficiency uses the same numerator with the renewable primary energy,
        ' guarded the same way.
        If Edificio.out_UnitaCalcoloC_2013.Qp_Primario_Stagionale_ren <> 0 Then
            Edificio.out_UnitaCalcoloC_2013.Eta_g_C_ren = istanzaINVOLUCRO.outINV_C(CosaCalcolo) / Edificio.out_UnitaCalcoloC_2013.Qp_Primario_Stagionale_ren
        End If


        '*****************************************************************************
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("QCND EFFETTIVO di edificio: " & (istanzaINVOLUCRO.outINV_C(CosaCalcolo)))
        ' The two primary energies are traced after the efficiencies are computed, but they are
        ' the inputs that were used, not results.
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qp_Primario_Stagionale_nren di edificio: " & (Edificio.out_UnitaCalcoloC_2013.Qp_Primario_Stagionale_nren))
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qp_Primario_Stagionale_ren di edificio: " & (Edificio.out_UnitaCalcoloC_2013.Qp_Primario_Stagionale_ren))
        '*****************************************************************************

        '*****************************************************************************
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Eta_g_C_nren: " & Edificio.out_UnitaCalcoloC_2013.Eta_g_C_nren)
        ' These are the values the per-unit routine divides by, so this trace is where to check
        ' them.
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Eta_g_C_ren: " & Edificio.out_UnitaCalcoloC_2013.Eta_g_C_ren)
        '*****************************************************************************

        '*************************************************
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("")
        ' The writer is closed here, but the field still refers to it until another routine opens
        ' a new one.
        If Me.AbilitaTXT = True Then swrScrivi.Close()
        '************************************************
        '*************************************************************************

        If MostraStato = True Then
            'N.B. il controllo qui sotto serve a verificare che il numero di valori assunto da value non sia maggiore del massimo,
            'a questo controllo non è necessario nel diagrammare lo stato perchè il programma lo fa da solo
            If progressBar.value < progressBar.maximum Then progressBar.value += 1

            ' The refresh is skipped for a ToolStripProgressBar, which is a tool strip item rather
            ' than a control.
            If Not TypeOf (progressBar) Is ToolStripProgressBar Then progressBar.refresh()

            ' The parent is repainted only for plain controls, not for tool strip or DotNetBar
            ' progress bars.
            If Not TypeOf (progressBar) Is ToolStripProgressBar And Not TypeOf (progressBar) Is DevComponents.DotNetBar.Controls.ProgressBarX Then progressBar.Parent.Refresh()
            ' The label is checked for Nothing before each use, so the status text is optional.
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_valori_relativi_alla_c1
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If
        '*************************************************************************
    End Sub

    ''' <summary>
    ''' Fills the certificate's list of cooling central plants; nothing here is scaled by a
    ''' coefficient. When heating is centralized and cooling is not, it gathers the plants of every
    ''' unit in the building. In every other case it takes the list of the UnitaCalcolo passed in.
    ''' </summary>
    Private Sub Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaNonSommare(ByRef Certificazione As clCertificazione_OUTPUT, ByRef UnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, ByRef swrScrivi As IO.StreamWriter)
        On Error Resume Next

        'Caso B : Epix5 
        'Progetto 2011
        '***************************************************************************** 
        Certificazione.CentraliTermiche_C.Clear()
        'Nuovo 05/03/2020
        If Edificio.CENTRALIZZATO_Riscaldamento = True And Edificio.CENTRALIZZATO_Raffrescamento = False Then
            ' Plants are added unit by unit in building order, and a plant listed by two units is
            ' added twice.
            For Each UI As archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                For Each cliClimastico As archivi.cl_CentraleTermica In UI.out_UnitaCalcoloC_2013.CentraliTermiche
                    Certificazione.CentraliTermiche_C.Add(cliClimastico)
                Next
            Next
        Else
            ' This branch replaces the list just cleared with the one held by UnitaCalcolo.
            Certificazione.CentraliTermiche_C = UnitaCalcolo.CentraliTermiche
        End If
        'Nuovo 05/03/2020
    End Sub

    ''' <summary>
    ''' Adds the cooling service's delivered energy, for photovoltaics, exported photovoltaics and
    ''' each fuel, into the certificate's _C totals, multiplied by coefficiente. For example, a
    ''' building gas figure of 8000 with a coefficient of 0.25 adds 2000. The default of 1 adds the
    ''' full value. Because every line uses +=, calling it twice on the same certificate counts the
    ''' values twice.
    ''' </summary>
    Private Sub Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaSommare(ByRef Certificazione As clCertificazione_OUTPUT, ByRef UnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, Optional ByVal coefficiente As Double = 1)
        On Error Resume Next

        'Caso B : Epix5 
        'Progetto 2011
        '***************************************************************************** 
        With Certificazione
            ' PHV and EXP_Phv are read without the Stagionale suffix used by the fuel fields
            ' below, and are scaled the same way.
            .Qdel_i_PHV_C += UnitaCalcolo.Qdel_i_PHV * coefficiente
            .Qdel_i_EXP_PHV_C += UnitaCalcolo.Qdel_i_EXP_Phv * coefficiente
            .Qdel_i_GAS_NATURALE_C += UnitaCalcolo.Qdel_i_GAS_NATURALE_Stagionale * coefficiente
            .Qdel_i_GASOLIO_C += UnitaCalcolo.Qdel_i_GASOLIO_Stagionale * coefficiente
            .Qdel_i_GPL_C += UnitaCalcolo.Qdel_i_GPL_Stagionale * coefficiente
            .Qdel_i_OLIO_COMBUSTIBILE_C += UnitaCalcolo.Qdel_i_OLIO_COMBUSTIBILE_Stagionale * coefficiente
            .Qdel_i_BIOMASSA_SOLIDA_C += UnitaCalcolo.Qdel_i_BIOMASSA_SOLIDA_Stagionale * coefficiente
            .Qdel_i_TELERISCALDAMENTO_C += UnitaCalcolo.Qdel_i_TELERISCALDAMENTO_Stagionale * coefficiente
            .Qdel_i_ENERGIA_ELETTRICA_C += UnitaCalcolo.Qdel_i_ENERGIA_ELETTRICA * coefficiente
            .Qdel_i_CARBONE_C += UnitaCalcolo.Qdel_i_CARBONE_Stagionale * coefficiente
            .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C += UnitaCalcolo.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale * coefficiente
            .Qdel_i_RIFIUTI_SOLIDI_URBANI_C += UnitaCalcolo.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale * coefficiente
            .Qdel_i_TELERAFFRESCAMENTO_C += UnitaCalcolo.Qdel_i_TELERAFFRESCAMENTO_Stagionale * coefficiente
        End With
    End Sub

    ''' <summary>
    ''' Does the same accumulation for lighting, adding only electricity and the two photovoltaic
    ''' figures into the _L fields. The per-unit routine passes the unit's own lighting results and
    ''' no coefficient, so the default of 1 applies.
    ''' </summary>
    Private Sub Epix5_Certificazione_per_Compatibilita_2008_L_ValoriDaSommare(ByRef Certificazione As clCertificazione_OUTPUT, ByRef UnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, Optional ByVal coefficiente As Double = 1)
        On Error Resume Next
        'Caso B : Epix5 
        'Progetto 2011
        '***************************************************************************** 
        With Certificazione
            .Qdel_i_ENERGIA_ELETTRICA_L += UnitaCalcolo.Qdel_i_ENERGIA_ELETTRICA * coefficiente
            .Qdel_i_PHV_L += UnitaCalcolo.Qdel_i_PHV * coefficiente
            .Qdel_i_EXP_PHV_L += UnitaCalcolo.Qdel_i_EXP_Phv * coefficiente
        End With
    End Sub

    ''' <summary>
    ''' Same three fields for the ventilation service, added into the _V totals; called with the
    ''' unit's own ventilation results at the default coefficient of 1.
    ''' </summary>
    Private Sub Epix5_Certificazione_per_Compatibilita_2008_V_ValoriDaSommare(ByRef Certificazione As clCertificazione_OUTPUT, ByRef UnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, Optional ByVal coefficiente As Double = 1)
        On Error Resume Next
        'Caso B : Epix5 
        'Progetto 2011
        '***************************************************************************** 
        With Certificazione
            .Qdel_i_ENERGIA_ELETTRICA_V += UnitaCalcolo.Qdel_i_ENERGIA_ELETTRICA * coefficiente
            .Qdel_i_PHV_V += UnitaCalcolo.Qdel_i_PHV * coefficiente
            .Qdel_i_EXP_PHV_V += UnitaCalcolo.Qdel_i_EXP_Phv * coefficiente
        End With
    End Sub
    'Nuovo 01/03/2020
    Private Sub Epix5_Certificazione_per_Compatibilita_2008_T_ValoriDaSommare(ByRef Certificazione As clCertificazione_OUTPUT, ByRef UnitaCalcolo As cl_UnitaDiCalcolo_OUTPUT_PerServizio, Optional ByVal coefficiente As Double = 1)
        ' Same three fields for the transport service, added into the _T totals; called with the
        ' unit's own transport results at the default coefficient of 1.
        On Error Resume Next
        'Caso B : Epix5 
        'Progetto 2011
        '***************************************************************************** 
        With Certificazione
            .Qdel_i_ENERGIA_ELETTRICA_T += UnitaCalcolo.Qdel_i_ENERGIA_ELETTRICA * coefficiente
            .Qdel_i_PHV_T += UnitaCalcolo.Qdel_i_PHV * coefficiente
            .Qdel_i_EXP_PHV_T += UnitaCalcolo.Qdel_i_EXP_Phv * coefficiente
        End With
    End Sub
    'Nuovo 01/03/2020
    Private Sub Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaSommare_TxT(ByRef Certificazione As clCertificazione_OUTPUT, ByRef swrScrivi As IO.StreamWriter)
        ' Writes the thirteen _C totals to the writer passed in. The caller passes the shared
        ' field, so this must run after the file is opened and before it is closed.
        On Error Resume Next

        'Caso B : Epix5 
        'Progetto 2011
        '***************************************************************************** 
        With Certificazione
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_GAS_NATURALE_C: " & .Qdel_i_GAS_NATURALE_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_GASOLIO_C: " & .Qdel_i_GASOLIO_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_GPL_C: " & .Qdel_i_GPL_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_OLIO_COMBUSTIBILE_C: " & .Qdel_i_OLIO_COMBUSTIBILE_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_BIOMASSA_SOLIDA_C: " & .Qdel_i_BIOMASSA_SOLIDA_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_TELERISCALDAMENTO_C: " & .Qdel_i_TELERISCALDAMENTO_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_ENERGIA_ELETTRICA_C: " & .Qdel_i_ENERGIA_ELETTRICA_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_CARBONE_C: " & .Qdel_i_CARBONE_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C: " & .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_RIFIUTI_SOLIDI_URBANI_C: " & .Qdel_i_RIFIUTI_SOLIDI_URBANI_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_TELERAFFRESCAMENTO_C: " & .Qdel_i_TELERAFFRESCAMENTO_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_PHV_C: " & .Qdel_i_PHV_C)
            If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qdel_i_EXP_PHV_C: " & .Qdel_i_EXP_PHV_C)
        End With
    End Sub

    ''' <summary>
    ''' Works out one unit's cooling certificate values. The unit's share is its seasonal cooling
    ''' need divided by the building's effective cooling need. For example, cooled zones summing to
    ''' 3000 in a building needing 12000 give a coefficient of 0.25, so the unit receives a quarter
    ''' of the building's CO2 and delivered energy.
    ''' </summary>
    Private Sub Epix5_Certificazione_CasoB_H_AUT_C_CEN(ByRef UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare)
        On Error Resume Next
        Dim Qc_nd_stagionale_UI As Double
        Dim coefficiente As Double
        Dim NomeFileTxt As String

        'Caso B Epix5
        'Questa routine e' simile Epix5_Certificazione_per_Compatibilita_2008
        'Riscaldamento Autonomo->Option Button = [CASO B]   sp
        'Progetto 2011
        '***************************************************************************** 
        If Me.AbilitaTXT = True Then
            ' The unit name is part of the file name, so each unit gets its own trace file.
            NomeFileTxt = Me.CreaNomeTxt_2013("Certificazione_H_AUT_C_CEN_" & UI.Nome, False)
            swrScrivi = New System.IO.StreamWriter(NomeFileTxt & ".txt", False)
        End If

        ' The sum is reset because it is built with +=, one zone at a time.
        Qc_nd_stagionale_UI = 0
        '*****************************************************************************
        For Each z As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate
            ' Only zones whose GUID_UI matches this unit's GUID count toward its need.
            If z.GUID_UI = UI.GUID Then
                Qc_nd_stagionale_UI += z.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)
            End If
        Next

        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("QCND di UI: " & (Qc_nd_stagionale_UI))
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("QCND EFFETTIVO di edificio: " & (istanzaINVOLUCRO.outINV_C(CosaCalcolo)))
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("")
        ' If both the unit and the building have zero need, 0/0 gives NaN.
        coefficiente = Qc_nd_stagionale_UI / (istanzaINVOLUCRO.outINV_C(CosaCalcolo))

        ' NaN is replaced by 0, so such a unit gets no share of CO2 or energy.
        If Double.IsNaN(coefficiente) Then coefficiente = 0

        ' The generator CO2 share is the building total times the coefficient: 400 × 0.25 gives
        ' 100.
        UI.out_Certificazione_2013.CO2_Generatori_C_2014 = Edificio.out_UnitaCalcoloC_2013.CO2_Generatori * coefficiente

        ' The next assignment computes electrical CO2 as the electricity factor × (the building's
        ' non-renewable electrical primary energy / 3.6) × the coefficient. For example, 0.5 ×
        ' (7200 / 3.6) × 0.25 gives 250.
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("CO2_Generatori C di Edificio: " & (Edificio.out_UnitaCalcoloC_2013.CO2_Generatori))

        'Nel database TERMOLOG non esiste il FEM del combustibile per le riscaldacqua a pdc che va tenuto conto qui
        UI.out_Certificazione_2013.CO2_EnergiaElettrica_C_2014 = Recupera_FEM_Combustibile_EnergiaElettrica() * (Edificio.out_UnitaCalcoloC_2013.Qel_Primario_Stagionale_nren / 3.6) * coefficiente
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qel_Primario_Stagionale_nren C di Edificio: " & (Edificio.out_UnitaCalcoloC_2013.Qel_Primario_Stagionale_nren))
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("")

        ' The plant list is filled first. Then the scaled _C totals are added. They are traced
        ' only after the addition, so the trace shows the accumulated totals.
        Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaNonSommare(UI.out_Certificazione_2013, Edificio.out_UnitaCalcoloC_2013, swrScrivi)
        Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaSommare(UI.out_Certificazione_2013, Edificio.out_UnitaCalcoloC_2013, coefficiente)
        Epix5_Certificazione_per_Compatibilita_2008_C_ValoriDaSommare_TxT(UI.out_Certificazione_2013, swrScrivi)
        ' Lighting, transport and ventilation come from the unit's own results and are added at
        ' full value, not by the building share.
        Epix5_Certificazione_per_Compatibilita_2008_L_ValoriDaSommare(UI.out_Certificazione_2013, UI.out_UnitaCalcoloL_2013)
        Epix5_Certificazione_per_Compatibilita_2008_T_ValoriDaSommare(UI.out_Certificazione_2013, UI.out_UnitaCalcoloT_2013)
        Epix5_Certificazione_per_Compatibilita_2008_V_ValoriDaSommare(UI.out_Certificazione_2013, UI.out_UnitaCalcoloV_2013)

        ' The efficiencies traced here were set by the building-level routine, not by this one.
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Eta_g_C_nren: " & Edificio.out_UnitaCalcoloC_2013.Eta_g_C_nren)
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Eta_g_C_ren: " & Edificio.out_UnitaCalcoloC_2013.Eta_g_C_ren)
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("")

        ' Primary energy is the unit's need divided by the building efficiency: 3000 / 0.8 gives
        ' 3750. A zero efficiency skips the assignment and leaves Qp_C_nren unchanged.
        If Edificio.out_UnitaCalcoloC_2013.Eta_g_C_nren <> 0 Then
            UI.out_Certificazione_2013.Qp_C_nren = (Qc_nd_stagionale_UI) / Edificio.out_UnitaCalcoloC_2013.Eta_g_C_nren
        End If

        ' The renewable primary energy follows the same formula, with the same guard.
        If Edificio.out_UnitaCalcoloC_2013.Eta_g_C_ren <> 0 Then
            UI.out_Certificazione_2013.Qp_C_ren = (Qc_nd_stagionale_UI) / Edificio.out_UnitaCalcoloC_2013.Eta_g_C_ren
        End If

        '*************************************************
        'Controllo del metodo
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("-Dati Certificazione-")
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("CO2_Generatori_C: " & (UI.out_Certificazione_2013.CO2_Generatori_C_2014))
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("CO2_EnergiaElettrica_C: " & (UI.out_Certificazione_2013.CO2_EnergiaElettrica_C_2014))
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qp_C_nren: " & (UI.out_Certificazione_2013.Qp_C_nren))
        If Me.AbilitaTXT = True Then swrScrivi.WriteLine("Qp_C_ren: " & (UI.out_Certificazione_2013.Qp_C_ren))
        ' Closing here ends this unit's trace, so the next unit opens a fresh file.
        If Me.AbilitaTXT = True Then swrScrivi.Close()
        '************************************************
        '*************************************************************************
        If MostraStato = True Then
            'N.B. il controllo qui sotto serve a verificare che il numero di valori assunto da value non sia maggiore del massimo,
            'a questo controllo non è necessario nel diagrammare lo stato perchè il programma lo fa da solo
            If progressBar.value < progressBar.maximum Then progressBar.value += 1

            ' As in the building-level routine, tool strip progress bars are not refreshed
            ' directly.
            If Not TypeOf (progressBar) Is ToolStripProgressBar Then progressBar.refresh()

            ' The parent repaint is again limited to plain progress bar controls.
            If Not TypeOf (progressBar) Is ToolStripProgressBar And Not TypeOf (progressBar) Is DevComponents.DotNetBar.Controls.ProgressBarX Then progressBar.Parent.Refresh()
            ' The status text is the same resource string the building-level routine shows.
            If lblStato IsNot Nothing Then lblStato.Text = My.Resources.Calcolo_valori_relativi_alla_c1
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If
        '*************************************************************************

    End Sub


End Class
