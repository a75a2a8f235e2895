' Event handlers and helper routines for the unit-editing user control ctrUI, working on the unit
' list in ClGlobal.edificio and the project settings in ClGlobal.prog. User actions set the shared
' pModificato flag, refresh the linked lookup combos, or copy the current unit's values into every
' unit. GUID_UI identifies the unit being edited, and the bulk-copy loops use it to skip that
' unit. Routines that change other units raise Aggiorna afterwards. ButtonX2 saves through
' Registra before raising VisualizzaInIG when the unit has no GUID yet, and DataChanged
' notifications from dataListener are forwarded as inModifica.
Imports DevComponents.DotNetBar.Rendering
Imports RensaTra.HelperUserControl
Imports Termolog.Archivi
Imports Termolog.Archivi.Contabilizzazione

Partial Public Class ctrUI
    Inherits System.Windows.Forms.UserControl

#Region "EVENT"

    ''' <summary>
    ''' Parameterless signature, matching the RaiseEvent Aggiorna() calls made after a bulk change
    ''' to the units.
    ''' </summary>
    Public Delegate Sub AggiornaEventHandler()
    Public Delegate Sub HoRegistratoEventHandler()
    ''' <summary>
    ''' In ButtonX2_Click the sender argument is the unit's GUID string, not a control.
    ''' </summary>
    Public Delegate Sub VisualizzaInIGEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub inModificaEventHandler(sender As Object, e As EventArgs)
#End Region

#Region "Definizioni"
#End Region

#Region "FUNZIONI"
    ''' <summary>
    ''' Controllo se tutti i dati sono stati inseriti correttamente.
    ''' </summary>
    Private Function Controllo() As Boolean
        ' Only an empty name stops validation; all later checks return True.
        If txtNome.Text = "" Then
            MsgBox(My.Resources.IL_NOME_DELL_UNITà_IMMOBILIARE, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, My.Resources.ATTENZIONE)
            Return False
        End If

        ' The Superbonus check only warns. After the message box the function still reaches Return
        ' True, so units in A/1, A/8 or A/9 are not rejected.
        If ClGlobal.prog.SuperBonus Then
            ' ========================================
            ' CONTROLLO SUPERBONUS 110% - CATEGORIE CATASTALI NON AMMISSIBILI
            ' ========================================
            Select Case cmbCatCatastale.Text
                ' Compared against the exact text shown in the combo, so a category written any
                ' other way passes silently.
                Case "A/1", "A/8", "A/9"
                    Dim messaggio As String = "Il Superbonus 110% non è applicabile per le unità immobiliari appartenenti alle categorie catastali:" & vbCrLf & _
                                              "   • A/1 (abitazioni di tipo signorile)" & vbCrLf & _
                                              "   • A/8 (abitazioni in ville)" & vbCrLf & _
                                              "   • A/9 (castelli)" & vbCrLf & vbCrLf & _
                                              "Si consiglia di escludere dagli interventi questa unità immobiliare."
                    MsgBox(messaggio, vbOKOnly + vbInformation, My.Resources.ATTENZIONE)
            End Select

        End If

        Return True
    End Function


    ''' <summary>
    ''' Hidden lookups are skipped. txtProprietario is not refreshed here; it is refreshed only
    ''' through the DataBaseChanged handler.
    ''' </summary>
    Private Sub refreshLookupDB()
        If txtResponsabile.Visible Then txtResponsabile.RefreshDB()
        If txtAmministratore.Visible Then txtAmministratore.RefreshDB()
        If txtTecnicoBlower.Visible Then txtTecnicoBlower.RefreshDB()
    End Sub

    Private Sub settaLimitiBlowerTest()
        ' The n50 setup depends on the year of DateBlower. From 2019, new construction gets 2.0
        ' and the listed renovation types get 2.5. Any other intervention type matches no Case and
        ' leaves the field's previous setup untouched. Tests dated before 2019 always get 2.5.
        ' Example: a test in 2020 on a new building uses 2.0, while one dated 2018 uses 2.5.
        If DateBlower.Value.Year >= 2019 Then
            Select Case ClGlobal.prog.TipoIntervento_Legge90
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
                    HelperTextBox.InitNumericTextbox(txtn50Blower, 2.0, 1, 0)
                Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello,
                        clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello,
                        clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro

                    HelperTextBox.InitNumericTextbox(txtn50Blower, 2.5, 1, 0)
            End Select
        Else
            HelperTextBox.InitNumericTextbox(txtn50Blower, 2.5, 1, 0)
        End If
    End Sub

#End Region

#Region "EVENTI UI"

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any error in the dialog is swallowed and the colour is left as it was.
        On Error Resume Next
        Using dlg As New ColorDialog()
            dlg.Color = Button1.BackColor
            Dim res = dlg.ShowDialog()
            If res = Windows.Forms.DialogResult.OK Then
                Button1.BackColor = dlg.Color
                ' Only a confirmed colour marks the unit as modified; Cancel leaves pModificato
                ' alone.
                pModificato = True
            End If
        End Using
    End Sub

    Private Sub btnGraffati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraffati.Click
        On Error Resume Next
        Using frmW As New frmDatiCatastali

            ' The cadastral data travels to the dialog through the button's Tag. This handler does
            ' not read the Tag back; it only marks the unit modified on OK.
            frmW.DatiCatastali = btnGraffati.Tag
            Dim risp As DialogResult = frmW.ShowDialog()
            If risp = Windows.Forms.DialogResult.OK Then
                pModificato = True
            End If

        End Using
    End Sub

    ''' <summary>
    ''' All blower-door fields follow the checkbox together, so unchecking disables them without
    ''' clearing their values.
    ''' </summary>
    Private Sub chkBlower_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBlower.CheckedChanged
        Label32.Enabled = chkBlower.Checked
        txtn50Blower.Enabled = chkBlower.Checked
        Label34.Enabled = chkBlower.Checked
        DateBlower.Enabled = chkBlower.Checked
        Label33.Enabled = chkBlower.Checked
        txtTecnicoBlower.Enabled = chkBlower.Checked
    End Sub

    Private Sub txtResponsabile_DataBaseChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtProprietario.DataBaseChanged, txtAmministratore.DataBaseChanged, txtResponsabile.DataBaseChanged
        On Error Resume Next

        ' Select Case True runs the first branch whose condition is true, so only the sender's
        ' branch runs. The other two lookup combos are refreshed, keeping all three in step after
        ' a database change.
        Select Case True
            Case sender Is txtResponsabile
                txtAmministratore.RefreshDB()
                txtProprietario.RefreshDB()
            Case sender Is txtAmministratore
                txtResponsabile.RefreshDB()
                txtProprietario.RefreshDB()
            Case sender Is DirectCast(txtProprietario, Termolog.Archivi.Lookup.ComboAnagrafica)
                txtAmministratore.RefreshDB()
                txtResponsabile.RefreshDB()
        End Select


    End Sub

    Private Sub cmbEdificio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEdificio.SelectedIndexChanged
        On Error Resume Next
        ' With no selected item, reading .GUID fails and the error is skipped, so GUID_Edificio
        ' keeps its previous value.
        GUID_Edificio = CType(cmbEdificio.SelectedItem, Archivi.Contabilizzazione.Edificio).GUID
    End Sub

    Private Sub cmbOmbreggiatura_APE_Legge90_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOmbreggiatura_APE_Legge90.SelectedIndexChanged
        On Error Resume Next

        ' Choosing ALTRO shows the free-text box and moves focus to it. Any other choice only
        ' hides the box, so text typed earlier is not cleared.
        Select Case cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90_GetEnumFromDescription(cmbOmbreggiatura_APE_Legge90.Text)
            Case cl_Dati_Aggiuntivi.E_Ombreggiatura_APE_Legge90.ALTRO
                txtOmbreggiatura_ALTRO_APE_Legge90.Visible = True
                txtOmbreggiatura_ALTRO_APE_Legge90.Focus()

            Case Else
                txtOmbreggiatura_ALTRO_APE_Legge90.Visible = False

        End Select

    End Sub

    Private Sub cmbVetro_APE_Legge90_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVetro_APE_Legge90.SelectedIndexChanged
        On Error Resume Next

        ' Same show/hide rule as the shading combo, for the glass type.
        Select Case cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90_GetEnumFromDescription(cmbVetro_APE_Legge90.Text)
            Case cl_Dati_Aggiuntivi.E_Vetro_APE_Legge90.ALTRO
                txtVetro_ALTRO_APE_Legge90.Visible = True
                txtVetro_ALTRO_APE_Legge90.Focus()

            Case Else
                txtVetro_ALTRO_APE_Legge90.Visible = False

        End Select

    End Sub

    Private Sub cmbTelaio_APE_Legge90_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTelaio_APE_Legge90.SelectedIndexChanged
        On Error Resume Next

        ' Same show/hide rule as the shading combo, for the frame type.
        Select Case cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90_GetEnumFromDescription(cmbTelaio_APE_Legge90.Text)
            Case cl_Dati_Aggiuntivi.E_Telaio_APE_Legge90.ALTRO
                txtTelaio_ALTRO_APE_Legge90.Visible = True
                txtTelaio_ALTRO_APE_Legge90.Focus()

            Case Else
                txtTelaio_ALTRO_APE_Legge90.Visible = False

        End Select

    End Sub

    Private Sub ButtonItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1.Click
        On Error Resume Next

        If MsgBox("Copio i dati del 'Proprietario' per tutte le unità?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.Yes Then

            ' The owner list is written into every unit, including the one being edited. If
            ' CtrProprietari1 or its Beneficiari is Nothing, no unit is changed.
            For Each ui In ClGlobal.edificio.UnitàImmobiliari
                If Not IsNothing(CtrProprietari1) AndAlso Not IsNothing(CtrProprietari1.Beneficiari) Then

                    ' All four slots are reset to -1 first, so a shorter list clears the slots
                    ' left over. Example: with two beneficiaries, IdProprietario and
                    ' IdProprietario2 are set and slots 3 and 4 stay -1. A fifth beneficiary or
                    ' later matches no Case and is dropped.
                    ui.Dati_Aggiuntivi.IdProprietario = -1
                    ui.Dati_Aggiuntivi.IdProprietario2 = -1
                    ui.Dati_Aggiuntivi.IdProprietario3 = -1
                    ui.Dati_Aggiuntivi.IdProprietario4 = -1
                    For i = 0 To CtrProprietari1.Beneficiari.Count - 1
                        Select Case i
                            Case 0
                                ui.Dati_Aggiuntivi.IdProprietario = CtrProprietari1.Beneficiari(i).idAnagrafica

                            Case 1
                                ui.Dati_Aggiuntivi.IdProprietario2 = CtrProprietari1.Beneficiari(i).idAnagrafica

                            Case 2
                                ui.Dati_Aggiuntivi.IdProprietario3 = CtrProprietari1.Beneficiari(i).idAnagrafica

                            Case 3
                                ui.Dati_Aggiuntivi.IdProprietario4 = CtrProprietari1.Beneficiari(i).idAnagrafica

                        End Select
                    Next
                End If
            Next

        End If

    End Sub

    Private Sub ButtonItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem2.Click
        On Error Resume Next

        If MsgBox("Copio i dati del 'Responsabile' per tutte le unità?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.Yes Then

            ' Writes the same ID into every unit, including the current one. No Aggiorna is raised
            ' here.
            For Each ui In ClGlobal.edificio.UnitàImmobiliari
                ui.Dati_Aggiuntivi.IdResponsabile = txtResponsabile.ID
            Next

        End If

    End Sub

    Private Sub ButtonItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem3.Click
        On Error Resume Next

        If MsgBox("Copio i dati dell'Amministratore' per tutte le unità?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.Yes Then

            ' Same as the Responsabile copy: every unit gets the ID, and no Aggiorna is raised.
            For Each ui In ClGlobal.edificio.UnitàImmobiliari
                ui.Dati_Aggiuntivi.idAmministratore = txtAmministratore.ID
            Next

        End If

    End Sub

    Private Sub ButtonItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem4.Click
        On Error Resume Next
        ' Stays empty when no building is selected, so confirming then detaches every unit from
        ' any building.
        Dim GUID_E As String = ""

        If MsgBox("Assegno tutte le unità all'edificio corrente?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.Yes Then

            If cmbEdificio.SelectedItem IsNot Nothing Then GUID_E = CType(cmbEdificio.SelectedItem, Archivi.Contabilizzazione.Edificio).GUID

            For Each ui In ClGlobal.edificio.UnitàImmobiliari
                ui.Edificio = GUID_E
            Next
            RaiseEvent Aggiorna()
        End If

    End Sub

    Private Sub ButtonItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem5.Click
        On Error Resume Next

        If MsgBox("Copio i dati del 'Responsabile' per tutte le unità?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.Yes Then

            Dim ui As Archivi.Edificio.UnitàImmobiliare

            ' Despite the prompt text, each unit other than the one being edited is passed to
            ' registraDatiCatastali_Piani_2013. Errors inside the loop are skipped, so a failing
            ' unit does not stop the rest.
            For y = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                ui = ClGlobal.edificio.UnitàImmobiliari(y)
                If GUID_UI = ui.GUID Then Continue For

                registraDatiCatastali_Piani_2013(ClGlobal.edificio.UnitàImmobiliari(y))


                ui = Nothing
            Next
            RaiseEvent Aggiorna()

        End If

    End Sub

    Private Sub ButtonItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem6.Click
        On Error Resume Next

        If MsgBox("Copio i dati del 'Tecnico blower-door test' per tutte le unità?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.Yes Then

            Dim ui As Archivi.Edificio.UnitàImmobiliare


            For y = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                ui = ClGlobal.edificio.UnitàImmobiliari(y)
                If GUID_UI = ui.GUID Then Continue For

                ' A lookup ID of -1 is stored as 0. Example: with no technician chosen, every
                ' other unit gets idTecnicoBlower = 0. IIf evaluates both branches, which is
                ' harmless here since both are plain values.
                ClGlobal.edificio.UnitàImmobiliari(y).Dati_Aggiuntivi.idTecnicoBlower = IIf(txtTecnicoBlower.ID = -1, 0, txtTecnicoBlower.ID)

                ui = Nothing
            Next
            RaiseEvent Aggiorna()

        End If

    End Sub

    Private Sub ButtonItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem7.Click
        ' This handler has no confirmation prompt and no error trap, and it raises no Aggiorna.
        Dim ui As Archivi.Edificio.UnitàImmobiliare = ClGlobal.edificio.GetUnitàImmobiliare(GUID_UI)

        For y = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            ' The source unit is skipped by reference. Each other unit receives the result of its
            ' own Clone call rather than the source unit's list object.
            If ClGlobal.edificio.UnitàImmobiliari(y) Is ui Then Continue For
            ClGlobal.edificio.UnitàImmobiliari(y).Dati_Aggiuntivi.Sopralluoghi = ui.Dati_Aggiuntivi.Sopralluoghi.Clone

        Next

    End Sub

    Private Sub CtrSopralluoghi1_RegistraUI(ByRef cancel As Boolean) Handles CtrSopralluoghi1.RegistraUI
        ' Saving happens only when there are pending changes. A failed Registra sets cancel so
        ' that CtrSopralluoghi1 can stop its own action.
        If Modificato Then cancel = Not Registra()
    End Sub

    Private Sub ButtonX2_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX2.Click
        On Error Resume Next
        ' An empty GUID_UI means the unit has never been saved, so it is registered first. If
        ' registration fails, the view event is not raised.
        If GUID_UI = "" Then
            If Not Registra() Then
                Exit Sub
            End If
        End If
        RaiseEvent VisualizzaInIG(GUID_UI, New System.EventArgs)

    End Sub

    Private Sub chkIRPEF_CheckedChanged(sender As Object, e As EventArgs) Handles chkIRPEF.CheckedChanged
        ' Late-bound access to Checked. Unchecking the other box re-enters its handler, which does
        ' nothing for an unchecked box, so the two boxes never loop.
        If sender.checked Then
            chkStrumentale.Checked = False
        End If


    End Sub

    Private Sub chkStrumentale_CheckedChanged(sender As Object, e As EventArgs) Handles chkStrumentale.CheckedChanged
        If sender.checked Then
            chkIRPEF.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Marks the unit modified and refreshes whichever lookup combos are visible.
    ''' </summary>
    Private Sub proprietarioModificato()
        pModificato = True
        refreshLookupDB()
    End Sub

    Private Sub dataListener_DataChanged(ByVal controllo As System.Windows.Forms.Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
        ' Both arguments are ignored; every data change is reported as one inModifica, with the
        ' control as sender.
        RaiseEvent inModifica(Me, New EventArgs)
    End Sub

    Private Sub DateBlower_ValueChanged(sender As Object, e As EventArgs) Handles DateBlower.ValueChanged
        ' Recomputes the n50 setup whenever the test date changes, since the rule depends on the
        ' year.
        settaLimitiBlowerTest()
    End Sub


#End Region

End Class
