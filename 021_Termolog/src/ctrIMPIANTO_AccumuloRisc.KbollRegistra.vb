' Checks and saves the storage tank edited in this control, then copies its data into the records
' that point at it. Registra is the entry point. It runs Controllo, rejects duplicate names and
' missing system selections, and sets the service and system GUIDs. It then copies the form fields
' through DatiInImpianto_2014. For a new tank it adds the tank to Edificio.Accumuli and, for a
' Puffer, links it to its generator. It finishes with AggiornaPannelloSolareTermico, which writes
' the same tank data into the solar thermal panel file that refers to the tank, and CalcolaKboll
' fills txtKboll from Ss, ds and Lambda_s when deriving is enabled.
Imports TERMOLOG.Archivi
Imports System.IO
Imports RensaTra.Controlli
Imports System.Windows.Forms

Partial Public Class ctrIMPIANTO_AccumuloRisc
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Copies the tank's volume, backup, coefficient, location, loss and size values into the solar
    ''' file of the first STATODIFATTO panel whose GUID_ACCUMULO matches this tank and whose file
    ''' exists, then saves that file. It does nothing while chkAccumuloUsatoDaPannello is unchecked.
    ''' Registra calls it after DatiInImpianto_2014 has refreshed Accumulo, so the panel receives
    ''' the values just entered.
    ''' </summary>
    Private Sub AggiornaPannelloSolareTermico()
        ' With On Error Resume Next, any statement that raises an error while loading or saving is
        ' skipped and the routine continues.
        On Error Resume Next
        If Not chkAccumuloUsatoDaPannello.Checked Then
            Exit Sub
        End If

        For Each pannello As cl_SolareTermico In TERMOLOG.Archivi.ClGlobal.edificio.SolariTermici

            If pannello.Stato = "STATODIFATTO" Then

                If pannello.GUID_ACCUMULO = Accumulo.GUID Then
                    Dim nome_file_Slnx As String = pannello.nomeFileSlrX(FolderTemp)
                    Dim nome_db As String = TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp)
                    ' The clSolare object is built before the file check. When the file does not
                    ' exist, the loop moves on to the next panel instead of saving a new file.
                    Dim SlRX As New TERMOLOG.Archivi.Solare.clSolare(nome_file_Slnx, nome_db, FolderTemp, True, False, True, True)

                    If File.Exists(nome_file_Slnx) Then
                        SlRX.Carica(True)
                    Else
                        Continue For
                    End If

                    ' The panel is linked to the record currently selected in LookupBollitori1,
                    ' the same ID that Registra stores in Accumulo.IDdb.
                    SlRX.idAccumulo = LookupBollitori1.ID

                    ' The configuration index is 1 when a backup volume is present and 0
                    ' otherwise.
                    SlRX.Acc_cmbConfigurazioneImpianto = IIf(Accumulo.boolPresenteBackup_2013, 1, 0)
                    SlRX.Acc_CalcoloAutomatico_Vnom = False
                    SlRX.Acc_Vnom = Accumulo.VolumeAccumulo
                    ' Vbu_2013 is held divided by 1000 by DatiInImpianto_2014, so multiplying
                    ' restores the value typed in txtVbu: 500 is stored as 0.5 and comes back as
                    ' 500.
                    SlRX.Acc_Vbu = Accumulo.Vbu_2013 * 1000
                    SlRX.Acc_cmbTipoIntegrazione = Accumulo.TipoIntegrazione_2013
                    ' The tank keeps its 12 coefficients at indices 0 to 11 and the solar record
                    ' at 1 to 12, hence the shift by one.
                    For i As Integer = 0 To 11
                        SlRX.Acc_CoeffX(i + 1) = Accumulo.CoeffX_2013(i)
                    Next
                    SlRX.Acc_cmbUbicazioneAccumulo = Accumulo.Ubicazione_2013
                    SlRX.Acc_Kboll = Accumulo.Kboll
                    SlRX.Acc_Tetas = Accumulo.Teta_s
                    SlRX.Acc_checkRicavaKboll = Accumulo.boolRicavaKboll
                    SlRX.Acc_Ss = Accumulo.Ss
                    SlRX.Acc_ds = Accumulo.ds
                    SlRX.Acc_Lambdas = Accumulo.Lambda_s


                    SlRX.Acc_Altezza = Accumulo.H
                    SlRX.Acc_Diametro = Accumulo.Fi

                    ' Because Exit For follows the save, at most one panel file is updated per
                    ' call, even if several panels refer to this tank.
                    SlRX.Salva()

                    Exit For
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' When chkRicavaKboll is checked, Kboll is Ss divided by ds/1000, times Lambda_s, and the
    ''' result is written to txtKboll. When the box is unchecked, the typed value is left as it is.
    ''' Example: Ss 2, ds 50 and Lambda_s 0.04 give 2 / 0.05 * 0.04 = 1.6.
    ''' </summary>
    Private Sub CalcolaKboll()
        On Error Resume Next
        If chkRicavaKboll.Checked Then
            Dim KbollCalcolato As Double = (CDbl(txtSs.Value) / (CDbl(txtds.Value) / 1000)) * CDbl(txtLambda_s.Value)
            ' A 0/0 division, as when Ss and ds are both zero, gives NaN, which is shown as 0
            ' instead.
            If Double.IsNaN(KbollCalcolato) Then KbollCalcolato = 0
            txtKboll.TextBox.Value = KbollCalcolato
        End If
    End Sub

    ''' <summary>
    ''' Copies the form's size, loss, volume, location, backup and zone fields into the given tank
    ''' without validating them. Registra calls it after setting Servizio, so the Teta_s cap below
    ''' sees the newly chosen service.
    ''' </summary>
    Private Function DatiInImpianto_2014(accumuloCorrente As TERMOLOG.Archivi.cl_Accumulo)
        On Error Resume Next
        accumuloCorrente.Fi = txtFi.Value
        accumuloCorrente.H = txtH.Value
        accumuloCorrente.ConoscoDim = chkConoscoDim.Checked

        accumuloCorrente.Kboll = txtKboll.TextBox.Value
        accumuloCorrente.Teta_s = txtTeta_s.Value
        ' For service C, Teta_s is capped at 26: a typed 30 is stored as 26, while 20 stays 20.
        If accumuloCorrente.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
            If accumuloCorrente.Teta_s > 26 Then
                accumuloCorrente.Teta_s = 26
            End If
        End If

        accumuloCorrente.Teta_s_HW_2013 = txtTeta_s2.Value
        accumuloCorrente.boolRicavaKboll = chkRicavaKboll.Checked
        accumuloCorrente.Ss = txtSs.Value
        accumuloCorrente.ds = txtds.Value
        accumuloCorrente.Lambda_s = txtLambda_s.Value
        accumuloCorrente.VolumeAccumulo = txtVolumeAccumulo.Value


        accumuloCorrente.m_g_av_punto = txtmgm.Value

        accumuloCorrente.Ubicazione_2013 = TERMOLOG.Archivi.cl_Accumulo.DaStringAEnum_Ubicazione_2013(cmbUbicazioneAccumulo.Text)

        accumuloCorrente.boolPresenteBackup_2013 = chkBackup.Checked

        ' This flag is always stored as False here, whatever the form shows.
        accumuloCorrente.boolGeneratoreEsternoAssente_2013 = False
        accumuloCorrente.boolUtilizzatoDaSistemaSolareTermico_2013 = chkAccumuloUsatoDaPannello.Checked

        ' Vbu is stored divided by 1000 and is forced to 0 when there is no backup, so a leftover
        ' value in txtVbu is ignored while chkBackup is off.
        If chkBackup.Checked Then
            accumuloCorrente.Vbu_2013 = CDbl(txtVbu.Value) / 1000
        Else
            accumuloCorrente.Vbu_2013 = 0
        End If

        ' For Ambiente_climatizzato, the sign of the zone item's InfoAggiuntiva decides the target
        ' field. A positive value goes to ID_ZR. A zero or negative value goes, made positive, to
        ' ID_ZonaConfinante_2013, so -3 becomes 3. Other locations set neither field.
        Select Case accumuloCorrente.Ubicazione_2013
            Case cl_Accumulo.E_UBICAZIONE.Ambiente_climatizzato
                If DirectCast(cmbZonaCompetenza.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva > 0 Then
                    accumuloCorrente.ID_ZR = DirectCast(cmbZonaCompetenza.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
                Else
                    accumuloCorrente.ID_ZonaConfinante_2013 = Math.Abs(CInt(DirectCast(cmbZonaCompetenza.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva))
                End If

            ' Here the value is stored unchanged, with no sign handling.
            Case cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato
                accumuloCorrente.ID_ZonaConfinante_2013 = DirectCast(cmbZonaCompetenza.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Select

    End Function

    ''' <summary>
    ''' Validates the form and saves the tank. It returns False at the first failing check, after
    ''' showing a message and, where a control is involved, focusing it. It returns True once the
    ''' data are stored. Every rejection happens before Accumulo or idDBAccumulo is modified, so
    ''' False means nothing was written.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        If Controllo() = False Then Return False

        ' A Centrale-type tank may not serve HW. The service is compared by its display string, so
        ' the combo text must match Servizio_DaEnum_aString exactly.
        If Accumulo.Tipo = TERMOLOG.Archivi.cl_Accumulo.E_TIPO.Centrale Then

            If cmb2014_Servizio.Text = TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) Then

                MsgBox(My.Resources.Un_accumulo_di_sistema_impiant, MsgBoxStyle.Information, My.Resources.Attenzione)
                Return False
            End If
        End If

        ' Set to True when another tank already has the entered name, which blocks saving.
        Dim NonPresenteNome As Boolean = False

        ' Names are compared after the same trimming and conversion used when Nome is stored, so
        ' clashes are found in stored form. A new tank clashes with any existing name. An edited
        ' tank clashes only with tanks of a different GUID, so keeping its own name is allowed.
        For Each Bollitore As TERMOLOG.Archivi.cl_Accumulo In Edificio.Accumuli

            If NuovoInserimento_2013 Then


                If Bollitore.Nome = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim$(txtNomeAccumulo.Text), False) Then
                    NonPresenteNome = True
                    Exit For
                End If
            Else
                If Bollitore.Nome = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim$(txtNomeAccumulo.Text), False) And Bollitore.GUID <> Accumulo.GUID Then
                    NonPresenteNome = True
                    Exit For
                End If
            End If

        Next


        If NonPresenteNome Then
            MsgBox(My.Resources.L_accumulo_con_il_nome_inserit, 48 + 0, My.Resources.Attenzione)
            txtNomeAccumulo.Focus()
            Return False
        End If

        ' Each service needs a selection in the combo of every system kind it involves: H needs
        ' SIH, W needs SIW, HW needs both, HCW needs all three, and C needs SIC. Any other text
        ' passes without a check.
        Select Case cmb2014_Servizio.Text
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                If cmb2014_SIH.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si, 48 + 0, My.Resources.Attenzione)
                    cmb2014_SIH.Focus()
                    Return False
                End If
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
                If cmb2014_SIW.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si0, 48 + 0, My.Resources.Attenzione)
                    cmb2014_SIW.Focus()
                    Return False
                End If
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW)
                If cmb2014_SIH.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si, 48 + 0, My.Resources.Attenzione)
                    cmb2014_SIH.Focus()
                    Return False
                End If

                If cmb2014_SIW.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si0, 48 + 0, My.Resources.Attenzione)
                    cmb2014_SIW.Focus()
                    Return False
                End If
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW)
                If cmb2014_SIH.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si, 48 + 0, My.Resources.Attenzione)
                    cmb2014_SIH.Focus()
                    Return False
                End If
                If cmb2014_SIW.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si0, 48 + 0, My.Resources.Attenzione)
                    cmb2014_SIW.Focus()
                    Return False
                End If
                If cmb2014_SIC.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si1, 48 + 0, My.Resources.Attenzione)
                    cmb2014_SIC.Focus()
                    Return False
                End If

            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
                If cmb2014_SIC.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si1, 48 + 0, My.Resources.Attenzione)
                    cmb2014_SIC.Focus()
                    Return False
                End If

        End Select
        idDBAccumulo = LookupBollitori1.ID
        Accumulo.IDdb = LookupBollitori1.ID
        Accumulo.Nome = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim$(txtNomeAccumulo.Text), False)

        'Memorizzo quale sistema impiantistico è associato(da cui sono scaldato -- selezionati da me nel combo)
        Select Case cmb2014_Servizio.Text
            ' SelectedIndex indexes SistemiImpiantistici_H, _W and _C directly, so each list must
            ' hold its systems in the same order as its combo. Only the GUIDs of the chosen
            ' service are written, and GUIDs of other kinds keep their earlier values.
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                Accumulo.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Accumulo.GUID_SI_H = DirectCast(SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
                Accumulo.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Accumulo.GUID_SI_W = DirectCast(SistemiImpiantistici_W(cmb2014_SIW.SelectedIndex), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW)
                Accumulo.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                Accumulo.GUID_SI_H = DirectCast(SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID
                Accumulo.GUID_SI_W = DirectCast(SistemiImpiantistici_W(cmb2014_SIW.SelectedIndex), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
                Accumulo.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Accumulo.GUID_SI_C = DirectCast(SistemiImpiantistici_C(cmb2014_SIC.SelectedIndex), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID
            Case TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW)
                Accumulo.Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                Accumulo.GUID_SI_H = DirectCast(SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID
                Accumulo.GUID_SI_W = DirectCast(SistemiImpiantistici_W(cmb2014_SIW.SelectedIndex), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID
                Accumulo.GUID_SI_C = DirectCast(SistemiImpiantistici_C(cmb2014_SIC.SelectedIndex), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID
        End Select

        ' This runs after Servizio is set, so the Teta_s cap for C uses the service just chosen.
        DatiInImpianto_2014(Accumulo)


        ' A new tank takes its integration type and 12 coefficients from pAccumuloTemp, because
        ' DatiInImpianto_2014 does not copy them from the form. The tank is then added to the
        ' building's list.
        If NuovoInserimento_2013 Then
            Accumulo.TipoIntegrazione_2013 = pAccumuloTemp.TipoIntegrazione_2013
            For i As Integer = 0 To 11
                Accumulo.CoeffX_2013(i) = pAccumuloTemp.CoeffX_2013(i)
            Next
            Edificio.Accumuli.Add(Accumulo)
            ' A Puffer is tied to the generator selected by guidcentrale and idgeneratore. Its
            ' category is read from generatori_DB, the object to update comes from generatori_XML
            ' at the same index, and the XML is saved under that entry's GUID_XML.
            If Accumulo.Tipo = TERMOLOG.Archivi.cl_Accumulo.E_TIPO.Puffer Then
                Dim Centrale As Archivi.cl_CentraleTermica = ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(guidcentrale)
                Dim generatore As TERMOLOG.Archivi.clGeneratoreBase_XML = Centrale.generatori_XML(idgeneratore)
                Select Case Centrale.generatori_DB(idgeneratore).Categoria

                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                        Dim g As Archivi.clGeneratore_Biomassa = generatore
                        g.boolHoAccumulo_2013 = True
                        g.GUID_ACCUMULO_2013 = Accumulo.GUID
                        g.SalvaXML(Centrale.generatori_DB(idgeneratore).GUID_XML)

                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                        Dim g As Archivi.clTeleriscaldamento = generatore
                        g.boolHoAccumulo_2013 = True
                        g.GUID_ACCUMULO_2013 = Accumulo.GUID
                        g.SalvaXML(Centrale.generatori_DB(idgeneratore).GUID_XML)


                    ' An electric generator refuses the link. The user is informed, and the
                    ' generator's flag and tank GUID are cleared and saved, while the tank itself
                    ' stays in Edificio.Accumuli.
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                        MsgBox(My.Resources.Un_accumulo_non_può_essere_col, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Dim g As Archivi.clGeneratore_EnergiaElettrica = generatore
                        g.boolHoAccumulo_2013 = False
                        g.GUID_ACCUMULO_2013 = ""
                        g.SalvaXML(Centrale.generatori_DB(idgeneratore).GUID_XML)

                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                        Dim g As Archivi.clGeneratore_Gas_CombustibileFossile = generatore
                        g.boolHoAccumulo_2013 = True
                        g.GUID_ACCUMULO_2013 = Accumulo.GUID
                        g.SalvaXML(Centrale.generatori_DB(idgeneratore).GUID_XML)
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        Dim g As Archivi.clPompaDiCalore = generatore
                        g.boolHoAccumulo_2013 = True
                        g.GUID_ACCUMULO_2013 = Accumulo.GUID
                        g.SalvaXML(Centrale.generatori_DB(idgeneratore).GUID_XML)
                    Case TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                        Dim g As Archivi.clCogeneratori = generatore
                        g.boolHoAccumulo_2013 = True
                        g.GUID_ACCUMULO_2013 = Accumulo.GUID
                        g.SalvaXML(Centrale.generatori_DB(idgeneratore).GUID_XML)

                End Select

            End If
        End If

        ' Writing to the panel file comes last, so it reads the values just stored in Accumulo. It
        ' acts only while chkAccumuloUsatoDaPannello is checked.
        AggiornaPannelloSolareTermico()
        UsatoDaPannelloSolareTermico = False

        FlipModificato(False)


        Return True
    End Function


End Class
