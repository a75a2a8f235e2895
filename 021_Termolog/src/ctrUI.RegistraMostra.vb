' Moves data between this edit control and one building unit in ClGlobal.edificio, located by
' GUID_UI. Registra validates with Controllo, creates and adds the unit when the GUID finds none,
' copies every control value into it, clears the modified flags and raises HoRegistrato. Mostra
' does the reverse: it suspends dataListener, fills the controls from the unit or with defaults
' for a new one, and reactivates the listener at the end, so loading does not count as an edit.
' The two private helpers move the cadastral and floor fields in each direction. All four methods
' run under On Error Resume Next, so a failing statement is skipped and the rest still runs.
Imports TERMOLOG.Archivi

Partial Public Class ctrUI
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns False only when Controllo fails or a new unit's name is already taken; otherwise it
    ''' returns True, even if some assignments below raised errors and were skipped.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        If Not Controllo() Then Return False
        ' A Nothing result means the control is editing a unit that does not exist yet, so it is
        ' created below.
        Dim uiTmp As Archivi.Edificio.UnitàImmobiliare = ClGlobal.edificio.GetUnitàImmobiliare(GUID_UI)
        If IsNothing(uiTmp) Then
            For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                ' The duplicate check is case-insensitive, so "Piano 1" and "piano 1" collide. It
                ' runs only for new units, so renaming an existing unit is not checked here. It
                ' also compares the raw text, before ControlloNomeFile alters it at the name
                ' assignment.
                If ClGlobal.edificio.UnitàImmobiliari.Item(i).Nome.ToLower = txtNome.Text.ToLower Then
                    MsgBox(My.Resources.Esiste_già_un_unità_con_questo, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return False
                End If
            Next
            uiTmp = New Archivi.Edificio.UnitàImmobiliare
            ' The unit is added to the collection before any of its fields are set below.
            ClGlobal.edificio.UnitàImmobiliari.Add(uiTmp)


            ' A new unit starts with an empty inspection collection, which is later stored into
            ' Dati_Aggiuntivi.Sopralluoghi.
            CtrSopralluoghi1.Sopralluoghi = New clCollezioneSopralluoghi
        End If

        'Modifico i parametri dell'unità immobiliare


        uiTmp.Colore = Button1.BackColor
        ' The typed name is passed through ControlloNomeFile with "-" as the second argument, so
        ' the stored name can differ from the text box.
        uiTmp.Nome = Strumenti.ControlliStringhe.ControlloNomeFile(txtNome.Text, "-")


        ' GUID_Edificio comes from the form state, which Mostra sets from the loaded unit.
        uiTmp.Edificio = GUID_Edificio

        ' The selected indexes are stored directly as the accounting types, so the combo item
        ' order must match the stored codes. With no selection, -1 is stored.
        uiTmp.TipoContabilizzazioneC = cmbServizio_C.SelectedIndex
        uiTmp.TipoContabilizzazioneW = cmbServizio_W.SelectedIndex
        uiTmp.TipoContabilizzazioneH = cmbServizio_H.SelectedIndex
        uiTmp.TutteUICOntabilizzateUguale = chkTuttiUguali.Checked

        ' When checked, the three types from this form are copied to every unit of the building
        ' and all are flagged. When unchecked, only the flag is cleared on every unit and their
        ' own types are kept. This keeps the flag identical across all units.
        If chkTuttiUguali.Checked = True Then
            For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                ClGlobal.edificio.UnitàImmobiliari.Item(i).TipoContabilizzazioneC = cmbServizio_C.SelectedIndex
                ClGlobal.edificio.UnitàImmobiliari.Item(i).TipoContabilizzazioneW = cmbServizio_W.SelectedIndex
                ClGlobal.edificio.UnitàImmobiliari.Item(i).TipoContabilizzazioneH = cmbServizio_H.SelectedIndex
                ClGlobal.edificio.UnitàImmobiliari.Item(i).TutteUICOntabilizzateUguale = True
            Next
        Else
            For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                ClGlobal.edificio.UnitàImmobiliari.Item(i).TutteUICOntabilizzateUguale = False
            Next
        End If

        registraDatiCatastali_Piani_2013(uiTmp)

        uiTmp.Dati_Aggiuntivi.SoggettoIRPEF = chkIRPEF.Checked
        uiTmp.Dati_Aggiuntivi.BeneStrumentale = chkStrumentale.Checked
        uiTmp.Dati_Aggiuntivi.InterventoSuperBonus = chkSuperbonus.Checked
        ' CInt rounds half to even, so 2.5 becomes 2.
        uiTmp.Dati_Aggiuntivi.Pertinenze = CInt(txtPertinenze.Value)

        ' The combo text is mapped back to an enum value by its description, the inverse of the
        ' DaEnumAString call in Mostra.
        uiTmp.Dati_Aggiuntivi.Telaio_APE_Legge90 = cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90_GetEnumFromDescription(cmbTelaio_APE_Legge90.Text)
        uiTmp.Dati_Aggiuntivi.Telaio_ALTRO_APE_Legge90 = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtTelaio_ALTRO_APE_Legge90.Text, False)

        uiTmp.Dati_Aggiuntivi.Vetro_APE_Legge90 = cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90_GetEnumFromDescription(cmbVetro_APE_Legge90.Text)
        uiTmp.Dati_Aggiuntivi.Vetro_ALTRO_APE_Legge90 = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtVetro_ALTRO_APE_Legge90.Text, False)

        uiTmp.Dati_Aggiuntivi.Ombreggiatura_APE_Legge90 = cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90_GetEnumFromDescription(cmbOmbreggiatura_APE_Legge90.Text)
        uiTmp.Dati_Aggiuntivi.Ombreggiatura_ALTRO_APE_Legge90 = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtOmbreggiatura_ALTRO_APE_Legge90.Text, False)

        uiTmp.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90 = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90.Text, False)


        ' The picker reports -1 for no selection, which is stored as 0, the value Mostra treats as
        ' empty.
        uiTmp.Dati_Aggiuntivi.idAmministratore = IIf(txtAmministratore.ID = -1, 0, txtAmministratore.ID)


        ''''''''''''''''''''''''proprietari '''''''''''''
        If Not IsNothing(CtrProprietari1) Then
            If Not IsNothing(CtrProprietari1.Beneficiari) Then '''sul primo caricamento di una istanza nuova non è ancora caricato il ctrproprietari1
                ' All four slots are reset first so that owners removed in the list do not survive
                ' the save. The first four list entries then fill the slots by position, extra
                ' entries are ignored, and negative ids become 0. For example, ids 12, -1, 30 are
                ' stored as 12, 0, 30, 0.
                uiTmp.Dati_Aggiuntivi.IdProprietario = 0
                uiTmp.Dati_Aggiuntivi.IdProprietario2 = 0
                uiTmp.Dati_Aggiuntivi.IdProprietario3 = 0
                uiTmp.Dati_Aggiuntivi.IdProprietario4 = 0


                For i As Integer = 0 To CtrProprietari1.Beneficiari.Count - 1
                    Select Case i
                        Case 0
                            uiTmp.Dati_Aggiuntivi.IdProprietario = CtrProprietari1.Beneficiari.Item(i).idAnagrafica
                            If uiTmp.Dati_Aggiuntivi.IdProprietario < 0 Then uiTmp.Dati_Aggiuntivi.IdProprietario = 0
                        Case 1
                            uiTmp.Dati_Aggiuntivi.IdProprietario2 = CtrProprietari1.Beneficiari.Item(i).idAnagrafica
                            If uiTmp.Dati_Aggiuntivi.IdProprietario2 < 0 Then uiTmp.Dati_Aggiuntivi.IdProprietario2 = 0
                        Case 2
                            uiTmp.Dati_Aggiuntivi.IdProprietario3 = CtrProprietari1.Beneficiari.Item(i).idAnagrafica
                            If uiTmp.Dati_Aggiuntivi.IdProprietario3 < 0 Then uiTmp.Dati_Aggiuntivi.IdProprietario3 = 0
                        Case 3
                            uiTmp.Dati_Aggiuntivi.IdProprietario4 = CtrProprietari1.Beneficiari.Item(i).idAnagrafica
                            If uiTmp.Dati_Aggiuntivi.IdProprietario4 < 0 Then uiTmp.Dati_Aggiuntivi.IdProprietario4 = 0

                    End Select
                Next
            End If
        End If

        ' Same -1 to 0 mapping as the administrator.
        uiTmp.Dati_Aggiuntivi.IdResponsabile = IIf(txtResponsabile.ID = -1, 0, txtResponsabile.ID)
        ' These store whatever collection object each child control currently holds.
        uiTmp.Dati_Aggiuntivi.Sopralluoghi = CtrSopralluoghi1.Sopralluoghi
        uiTmp.Interventi = CtrInterventi1.Interventi
        uiTmp.BeneficiariBonus = CtrBeneficiari1.Beneficiari




        uiTmp.Dati_Aggiuntivi.UsoDatiProgetto = chkDatiProgetto.Checked

        ' The lift thousandths are stored multiplied by 1000, and Mostra divides by 1000 on load.
        ' For example, 12.5 on screen is stored as 12500.
        uiTmp.Dati_Aggiuntivi.MillesimiAscensore = txtMillAsc.Value * 1000

        ' Only one of the two thousandths controls is saved, chosen by the building-without-system
        ' flag. Mostra loads the same stored value into both and shows only the matching one.
        If ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 = False Then
            uiTmp.Dati_Aggiuntivi.Millesimi = txtMill.Value
        Else
            uiTmp.Dati_Aggiuntivi.Millesimi = txtMillCont.Value
        End If


        uiTmp.Dati_Aggiuntivi.MillesimiInvolucro = txtMillInv.Value
        uiTmp.Dati_Aggiuntivi.MillesimiImpianti = txtMillImp.Value

        uiTmp.Dati_Aggiuntivi.BlowerDoorTest = chkBlower.Checked
        uiTmp.Dati_Aggiuntivi.BlowerDoor_N50 = txtn50Blower.Value
        uiTmp.Dati_Aggiuntivi.BlowerDoor_Data = DateBlower.Value
        uiTmp.Dati_Aggiuntivi.idTecnicoBlower = IIf(txtTecnicoBlower.ID = -1, 0, txtTecnicoBlower.ID)


        ' The child modified flags, the listener and pModificato are all reset only after every
        ' value is written. HoRegistrato then tells the owner that the save finished.
        CtrSopralluoghi1.Modificato = False
        CtrInterventi1.Modificato = False
        CtrBeneficiari1.Modificato = False


        dataListener.ResetListener()
        pModificato = False
        RaiseEvent HoRegistrato()
        Return True
    End Function

    ''' <summary>
    ''' Fills the form from the unit found by GUID_UI, or with defaults when none exists. The
    ''' listener is suspended first so programmatic changes are not recorded as user edits.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        dataListener.SospendiListener()
        ' The document panel is shown only when AbilitatoCertificatore(True) allows it.
        ExpandablePanelDoc.Visible = Strumenti.AbilitazioneCache.Cache.AbilitatoCertificatore(True)
        Dim uiTmp As Archivi.Edificio.UnitàImmobiliare = ClGlobal.edificio.GetUnitàImmobiliare(GUID_UI)
        cmbEdificio.Items.Clear()
        cmbEdificio.BeginUpdate()
        cmbEdificio.Enabled = True

        ' The combo holds the building objects themselves, shown by Nome. With no buildings it is
        ' disabled, and with exactly one it is preselected.
        For i As Integer = 0 To ClGlobal.edificio.Edifici.Count - 1
            cmbEdificio.Items.Add(ClGlobal.edificio.Edifici.Item(i))
        Next

        cmbEdificio.DisplayMember = "Nome"
        cmbEdificio.ValueMember = "[GUID]"

        cmbEdificio.EndUpdate()

        If cmbEdificio.Items.Count = 0 Then cmbEdificio.Enabled = False
        If cmbEdificio.Items.Count = 1 Then cmbEdificio.SelectedIndex = 0

        If Not IsNothing(uiTmp) Then
            Button1.BackColor = uiTmp.Colore
            txtNome.Text = uiTmp.Nome
            GUID_Edificio = uiTmp.Edificio

            ' Selects the building whose GUID matches the unit's. If none matches, the previous
            ' selection is left unchanged.
            If cmbEdificio.Items.Count >= 1 Then
                For i As Integer = 0 To cmbEdificio.Items.Count - 1
                    If CType(cmbEdificio.Items.Item(i), Archivi.Contabilizzazione.Edificio).GUID = uiTmp.Edificio Then
                        cmbEdificio.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If

            mostraDatiCatastali_Piani_2013(uiTmp)

            cmbServizio_C.SelectedIndex = uiTmp.TipoContabilizzazioneC
            cmbServizio_W.SelectedIndex = uiTmp.TipoContabilizzazioneW
            cmbServizio_H.SelectedIndex = uiTmp.TipoContabilizzazioneH
            chkTuttiUguali.Checked = uiTmp.TutteUICOntabilizzateUguale

            ' IRPEF and capital-asset flags are kept exclusive. If both are stored as set, the
            ' capital-asset flag is cleared on the unit itself and pModificato is raised by hand,
            ' because the suspended listener would not register the change.
            If uiTmp.Dati_Aggiuntivi.SoggettoIRPEF AndAlso uiTmp.Dati_Aggiuntivi.BeneStrumentale Then
                uiTmp.Dati_Aggiuntivi.BeneStrumentale = False
                pModificato = True
            End If
            chkIRPEF.Checked = uiTmp.Dati_Aggiuntivi.SoggettoIRPEF
            chkStrumentale.Checked = uiTmp.Dati_Aggiuntivi.BeneStrumentale
            chkSuperbonus.Checked = uiTmp.Dati_Aggiuntivi.InterventoSuperBonus
            txtPertinenze.Value = uiTmp.Dati_Aggiuntivi.Pertinenze

            cmbTelaio_APE_Legge90.Text = cl_Dati_Aggiuntivi.Telaio_APE_Legge90_DaEnumAString(uiTmp.Dati_Aggiuntivi.Telaio_APE_Legge90)
            txtTelaio_ALTRO_APE_Legge90.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(uiTmp.Dati_Aggiuntivi.Telaio_ALTRO_APE_Legge90)

            cmbVetro_APE_Legge90.Text = cl_Dati_Aggiuntivi.Vetro_APE_Legge90_DaEnumAString(uiTmp.Dati_Aggiuntivi.Vetro_APE_Legge90)
            txtVetro_ALTRO_APE_Legge90.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(uiTmp.Dati_Aggiuntivi.Vetro_ALTRO_APE_Legge90)

            cmbOmbreggiatura_APE_Legge90.Text = cl_Dati_Aggiuntivi.Ombreggiatura_APE_Legge90_DaEnumAString(uiTmp.Dati_Aggiuntivi.Ombreggiatura_APE_Legge90)
            txtOmbreggiatura_ALTRO_APE_Legge90.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(uiTmp.Dati_Aggiuntivi.Ombreggiatura_ALTRO_APE_Legge90)

            txtInfoMiglioramentoPrestazioneEnergetica_APE_Legge90.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(uiTmp.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90)



            txtMill.Value = uiTmp.Dati_Aggiuntivi.Millesimi
            ' Inverse of the ×1000 applied in Registra.
            txtMillAsc.Value = uiTmp.Dati_Aggiuntivi.MillesimiAscensore / 1000
            txtMillCont.Value = uiTmp.Dati_Aggiuntivi.Millesimi

            txtMillInv.Value = uiTmp.Dati_Aggiuntivi.MillesimiInvolucro
            txtMillImp.Value = uiTmp.Dati_Aggiuntivi.MillesimiImpianti

            chkBlower.Checked = uiTmp.Dati_Aggiuntivi.BlowerDoorTest
            txtn50Blower.Value = uiTmp.Dati_Aggiuntivi.BlowerDoor_N50
            ' The date is applied only if it is not before the picker's MinDate; otherwise the
            ' picker keeps its current value rather than being given an out-of-range date.
            If uiTmp.Dati_Aggiuntivi.BlowerDoor_Data >= DateBlower.MinDate Then
                DateBlower.Value = uiTmp.Dati_Aggiuntivi.BlowerDoor_Data
            End If

            ' Called after the blower values are set, so the limits apply to the loaded data.
            settaLimitiBlowerTest()

            ' The ID is assigned once. If the control does not keep it, as when the record is
            ' missing from its cached list, the list is refreshed and the ID assigned again. A
            ' stored 0 clears the control.
            If uiTmp.Dati_Aggiuntivi.idTecnicoBlower <> 0 Then
                txtTecnicoBlower.ID = uiTmp.Dati_Aggiuntivi.idTecnicoBlower
                If txtTecnicoBlower.ID <> uiTmp.Dati_Aggiuntivi.idTecnicoBlower Then
                    txtTecnicoBlower.RefreshDB()
                    txtTecnicoBlower.ID = uiTmp.Dati_Aggiuntivi.idTecnicoBlower
                End If
            Else
                txtTecnicoBlower.ID = 0
            End If

            ' The collection is cleared and the unit handed over before New_Load, so the
            ' inspections are reloaded from this unit.
            CtrSopralluoghi1.Sopralluoghi = Nothing
            CtrSopralluoghi1.Unità = uiTmp
            CtrSopralluoghi1.New_Load()


            ' In SuperBonus mode the owner list is hidden but still loaded here and still read by
            ' Registra.
            Label8.Visible = Not ClGlobal.prog.SuperBonus
            CtrProprietari1.Visible = Not ClGlobal.prog.SuperBonus

            CtrInterventi1.Interventi = uiTmp.Interventi
            CtrInterventi1.New_Load()

            CtrBeneficiari1.Beneficiari = uiTmp.BeneficiariBonus
            CtrBeneficiari1.New_Load()

            chkDatiProgetto.Checked = uiTmp.Dati_Aggiuntivi.UsoDatiProgetto

            If Not IsNothing(CtrProprietari1) Then '''sul primo caricamento di una istanza nuova non è ancora caricato il ctrproprietari1
                ' The owner list is rebuilt from the four stored ids. Zero or negative ids are
                ' skipped, and so is any id equal to an earlier slot. For example, stored 12, 12,
                ' 30, 0 loads two entries, 12 and 30, which a later save compacts to 12, 30, 0, 0.
                CtrProprietari1.Beneficiari = New Archivi.Edificio.clBeneficiari
                Dim tmpProp As Archivi.Edificio.clBeneficiario = Nothing
                Dim tmpAnagr As Archivi.Elementi.clAnagrafica = Nothing


                If uiTmp.Dati_Aggiuntivi.IdProprietario > 0 Then
                    tmpProp = New Archivi.Edificio.clBeneficiario
                    tmpProp.idAnagrafica = uiTmp.Dati_Aggiuntivi.IdProprietario
                    tmpAnagr = New Archivi.Elementi.clAnagrafica
                    ' The display name is the company name for businesses, otherwise surname,
                    ' title and first name joined by spaces.
                    tmpAnagr.RetrieveFromDbSqlce(uiTmp.Dati_Aggiuntivi.IdProprietario, False)
                    If tmpAnagr.Impresa Then
                        tmpProp.nome = tmpAnagr.RagioneSociale
                    Else
                        tmpProp.nome = tmpAnagr.Cognome & " " & tmpAnagr.titolo & " " & tmpAnagr.Nome
                    End If
                    CtrProprietari1.Beneficiari.Add(tmpProp)
                End If

                If uiTmp.Dati_Aggiuntivi.IdProprietario2 > 0 AndAlso uiTmp.Dati_Aggiuntivi.IdProprietario2 <> uiTmp.Dati_Aggiuntivi.IdProprietario Then '''esistono già proprietari con codici uguali fra loro
                    tmpProp = New Archivi.Edificio.clBeneficiario
                    tmpProp.idAnagrafica = uiTmp.Dati_Aggiuntivi.IdProprietario2
                    tmpAnagr = New Archivi.Elementi.clAnagrafica
                    tmpAnagr.RetrieveFromDbSqlce(uiTmp.Dati_Aggiuntivi.IdProprietario2, False)
                    If tmpAnagr.Impresa Then
                        tmpProp.nome = tmpAnagr.RagioneSociale
                    Else
                        tmpProp.nome = tmpAnagr.Cognome & " " & tmpAnagr.titolo & " " & tmpAnagr.Nome
                    End If
                    CtrProprietari1.Beneficiari.Add(tmpProp)
                End If

                If uiTmp.Dati_Aggiuntivi.IdProprietario3 > 0 AndAlso
                    uiTmp.Dati_Aggiuntivi.IdProprietario3 <> uiTmp.Dati_Aggiuntivi.IdProprietario2 AndAlso
                    uiTmp.Dati_Aggiuntivi.IdProprietario3 <> uiTmp.Dati_Aggiuntivi.IdProprietario Then

                    tmpProp = New Archivi.Edificio.clBeneficiario
                    tmpProp.idAnagrafica = uiTmp.Dati_Aggiuntivi.IdProprietario3
                    tmpAnagr = New Archivi.Elementi.clAnagrafica
                    tmpAnagr.RetrieveFromDbSqlce(uiTmp.Dati_Aggiuntivi.IdProprietario3, False)
                    If tmpAnagr.Impresa Then
                        tmpProp.nome = tmpAnagr.RagioneSociale
                    Else
                        tmpProp.nome = tmpAnagr.Cognome & " " & tmpAnagr.titolo & " " & tmpAnagr.Nome
                    End If
                    CtrProprietari1.Beneficiari.Add(tmpProp)
                End If

                If uiTmp.Dati_Aggiuntivi.IdProprietario4 > 0 AndAlso
                    uiTmp.Dati_Aggiuntivi.IdProprietario4 <> uiTmp.Dati_Aggiuntivi.IdProprietario3 AndAlso
                    uiTmp.Dati_Aggiuntivi.IdProprietario4 <> uiTmp.Dati_Aggiuntivi.IdProprietario2 AndAlso
                    uiTmp.Dati_Aggiuntivi.IdProprietario4 <> uiTmp.Dati_Aggiuntivi.IdProprietario Then

                    tmpProp = New Archivi.Edificio.clBeneficiario
                    tmpProp.idAnagrafica = uiTmp.Dati_Aggiuntivi.IdProprietario4
                    tmpAnagr = New Archivi.Elementi.clAnagrafica
                    tmpAnagr.RetrieveFromDbSqlce(uiTmp.Dati_Aggiuntivi.IdProprietario4, False)
                    If tmpAnagr.Impresa Then
                        tmpProp.nome = tmpAnagr.RagioneSociale
                    Else
                        tmpProp.nome = tmpAnagr.Cognome & " " & tmpAnagr.titolo & " " & tmpAnagr.Nome
                    End If
                    CtrProprietari1.Beneficiari.Add(tmpProp)
                End If

                ' New_Load is called only after all owners have been added, so the list shows the
                ' complete set.
                CtrProprietari1.New_Load()


            End If


            ' Same assign, refresh and reassign pattern as the blower technician.
            If uiTmp.Dati_Aggiuntivi.IdResponsabile <> 0 Then
                txtResponsabile.ID = uiTmp.Dati_Aggiuntivi.IdResponsabile
                If txtResponsabile.ID <> uiTmp.Dati_Aggiuntivi.IdResponsabile Then
                    txtResponsabile.RefreshDB()
                    txtResponsabile.ID = uiTmp.Dati_Aggiuntivi.IdResponsabile
                End If
            Else
                txtResponsabile.ID = 0
            End If

            If uiTmp.Dati_Aggiuntivi.idAmministratore <> 0 Then
                txtAmministratore.ID = uiTmp.Dati_Aggiuntivi.idAmministratore
                If txtAmministratore.ID <> uiTmp.Dati_Aggiuntivi.idAmministratore Then
                    txtAmministratore.RefreshDB()
                    txtAmministratore.ID = uiTmp.Dati_Aggiuntivi.idAmministratore
                End If
            Else
                txtAmministratore.ID = 0
            End If
        Else
            ' New unit: black colour, no bound cadastral data, a generated name, default cadastral
            ' fields and an empty beneficiary list.
            Button1.BackColor = Color.Black
            btnGraffati.Tag = Nothing

            txtNome.Text = ClGlobal.edificio.UnitàImmobiliari.GetNomeNuovo("")
            initDatiCatastali(False)

            CtrBeneficiari1.Beneficiari = Nothing
            CtrBeneficiari1.New_Load()
            ' The building is preselected from GUID_Edificio only when there are several. With a
            ' single building, index 0 was already chosen above.
            If GUID_Edificio <> "" AndAlso cmbEdificio.Items.Count > 1 Then
                For i As Integer = 0 To cmbEdificio.Items.Count - 1
                    If CType(cmbEdificio.Items.Item(i), Archivi.Contabilizzazione.Edificio).GUID = GUID_Edificio Then
                        cmbEdificio.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
        End If

        ' These panels depend only on the region flags, so they are set for both new and existing
        ' units.
        panelResponsabile.Visible = ClGlobal.prog.IsLombardia
        panelAmministratore.Visible = ClGlobal.prog.IsLombardia

        ' Exactly one of the two thousandths inputs is visible, matching the one Registra saves.
        Dim mill As Boolean = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013
        panelMillesimi.Visible = mill
        Label31.Visible = Not mill
        txtMillCont.Visible = Not mill
        pctHelpMillesimiCont.Visible = Not mill

        panelBlower.Visible = ClGlobal.prog.IsTrento

        ' Reactivated only after every control is filled, so nothing set above counts as a user
        ' change.
        dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' Copies the cadastral and floor fields from the controls into the unit's Dati_Aggiuntivi.
    ''' </summary>
    Private Sub registraDatiCatastali_Piani_2013(ByVal Unità As Archivi.Edificio.UnitàImmobiliare)
        On Error Resume Next
        Unità.Dati_Aggiuntivi.Foglio = txtFoglio.Text
        Unità.Dati_Aggiuntivi.Particella = txtParticella.Text
        Unità.Dati_Aggiuntivi.Subalterno = txtSubalt.Text
        Unità.Dati_Aggiuntivi.SezAmministrativa = txtSezAmm.Text
        Unità.Dati_Aggiuntivi.SezUrbana = txtSezUrb.Text

        Unità.Dati_Aggiuntivi.CategoriaCatastale = cl_Dati_Aggiuntivi.CategoriaCatastale_DaStringaAIndex(cmbCatCatastale.Text)
        Unità.Dati_Aggiuntivi.NPiano = cmbPiano.Text
        ' A non-numeric floor count is not saved, so the previous value stays.
        If IsNumeric(cmbPiani.Text) Then Unità.Dati_Aggiuntivi.NPiani = cmbPiani.Text

        Unità.Dati_Aggiuntivi.Scala = txtScala.Text
        Unità.Dati_Aggiuntivi.Interno = txtInterno.Text

        ' The bound cadastral data is overwritten only when the button's Tag holds a value. A
        ' Nothing Tag, as set for a new unit, leaves the stored value as it is.
        If btnGraffati.Tag IsNot Nothing Then
            Unità.Dati_Aggiuntivi.DatiCatastaliGraffati = btnGraffati.Tag
        End If

    End Sub

    ''' <summary>
    ''' Reverse of registraDatiCatastali_Piani_2013. The category index is turned back into text,
    ''' and the button's Tag receives the bound cadastral data.
    ''' </summary>
    Private Sub mostraDatiCatastali_Piani_2013(ByVal Unità As Archivi.Edificio.UnitàImmobiliare)
        On Error Resume Next
        txtFoglio.Text = Unità.Dati_Aggiuntivi.Foglio
        txtParticella.Text = Unità.Dati_Aggiuntivi.Particella
        txtSubalt.Text = Unità.Dati_Aggiuntivi.Subalterno
        txtSezAmm.Text = Unità.Dati_Aggiuntivi.SezAmministrativa
        txtSezUrb.Text = Unità.Dati_Aggiuntivi.SezUrbana

        cmbCatCatastale.Text = cl_Dati_Aggiuntivi.CategoriaCatastale_DaIndexAStringa(Unità.Dati_Aggiuntivi.CategoriaCatastale)

        ' Spaces are stripped from the floor for display, so a later save stores the stripped
        ' text.
        cmbPiano.Text = Unità.Dati_Aggiuntivi.NPiano.Replace(" ", "")
        cmbPiani.Text = Unità.Dati_Aggiuntivi.NPiani

        txtScala.Text = Unità.Dati_Aggiuntivi.Scala
        txtInterno.Text = Unità.Dati_Aggiuntivi.Interno
        btnGraffati.Tag = Unità.Dati_Aggiuntivi.DatiCatastaliGraffati
    End Sub

End Class
