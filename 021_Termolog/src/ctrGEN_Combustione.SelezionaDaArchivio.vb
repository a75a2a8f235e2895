' Fills the combustion generator section of this control from a generator picked in the archive.
' The method first checks that the temperatures the visible layout needs are present. It then
' takes a reference mean temperature and opens the archive dialog in selection mode. After a pick
' it loads the record, finds which of its three test mean temperatures lies nearest the reference,
' and copies that test's power and efficiency figures into the field set of the active calculation
' method, along with type, burner and installation choices. Finally it sets the fuel name and
' releases the power and efficiency locks.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Grid

Imports TERMOLOG.ArchiviUI

Partial Public Class ctrGEN_Combustione
    Inherits UserControl


#Region "ctrGEN_Combustione"
    ''' <summary>
    ''' The whole method runs under one error handler. It returns early, without opening the
    ''' archive, when a required temperature is missing or out of range, and it changes the form
    ''' only after a generator has actually been chosen.
    ''' </summary>
    Private Sub SelezionaGeneratoreDaArchivio()
        ' A statement that raises an error stops the method and the error is shown to the user.
        ' A failing conversion or a missing archive value therefore stops the fill with a message.
        On Error GoTo ErroreSelezione
        ' When FrameTACS_B2_B3 is shown, txtTeta_w_gn_w becomes the reference temperature below,
        ' so a negative value is rejected here and focus goes back to that field.
        If Me.FrameTACS_B2_B3.Visible Then
            If CDbl(Me.txtTeta_w_gn_w.TextBox.Value) < 0 Then
                MsgBox(My.Resources.Resources.E_necessario_inserire_la_tempe1, MsgBoxStyle.Information, "TERMOLOG")
                Me.txtTeta_w_gn_w.Focus()
                Exit Sub
            End If
        End If
        ' The supply and return temperatures are checked only when their frame is shown. An empty
        ' box is caught before CDbl runs, so the user sees the specific message rather than a
        ' conversion error.
        If Me.FrameTMandata_Ritorno.Visible Then
            If txtTMandataProgetto.Text = "" Then
                MsgBox(My.Resources.Resources.E_necessario_inserire_la_tempe2, MsgBoxStyle.Information, "TERMOLOG")
                txtTMandataProgetto.Focus()
                Exit Sub
            End If
            If txtTRitornoProgetto.Text = "" Then
                MsgBox(My.Resources.Resources.E_necessario_inserire_la_tempe3, MsgBoxStyle.Information, "TERMOLOG")
                txtTRitornoProgetto.Focus()
                Exit Sub
            End If
            ' A zero or negative value in either temperature is accepted only when diretto is
            ' True. Or evaluates both conversions, so text in either box that cannot convert jumps
            ' to ErroreSelezione.
            If CDbl(txtTRitornoProgetto.TextBox.Value) <= 0 Or CDbl(txtTMandataProgetto.TextBox.Value) <= 0 Then
                'PER GAS SONO POSSIBILI ENTRAMBI - LO ZERO RIGUARDA IL DELTA T
                If Not diretto Then
                    MsgBox(My.Resources.Resources.Attenzione_controlla_le_temper & vbCr & My.Resources.Resources.Devono_essere_presenti_entramb, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                    txtTMandataProgetto.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' This is the reference temperature for choosing among the archive's three tests. It comes
        ' from the field when FrameTACS_B2_B3 is shown, otherwise from lblTMediaProva, whose text
        ' must convert to a number or the handler runs.
        Dim TeMedia As Double = 0
        If Me.FrameTACS_B2_B3.Visible Then
            TeMedia = CDbl(txtTeta_w_gn_w.TextBox.Value)
        Else
            TeMedia = CDbl(Me.lblTMediaProva.Text)
        End If

        ' GenCentrale is True only for calculation method 0 with a generator type index of 4 or
        ' more. Those are the indices that case 0 below assigns to air-fluid generators (4, 5 and
        ' 6).
        Dim GenCentrale As Boolean = (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = 0 AndAlso cmbTipoGeneratore.SelectedIndex >= 4)
        ' The dialog is limited to combustion generators, and E_FLUIDO.Tutti excludes no fluid.
        Dim frm As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.Combustione, Archivi.Elementi.Generatore.E_FLUIDO.Tutti, True, False, centrale, GenCentrale)
        frm.StoSelezionandoGeneratore = True
        ' ShowDialog blocks until the dialog closes, so idSelezione is read only after the user
        ' has finished.
        frm.ShowDialog()

        ' idSelezione is used as a condition, so any nonzero id counts as a selection. Zero leaves
        ' the whole form untouched.
        If frm.idSelezione Then
            Dim genSel As New Archivi.Elementi.Generatore
            ' Loads the full record from the program database by the chosen id. Every archive
            ' value used below comes from this object.
            genSel.RetrieveFromId(Programma.Nome_db, frm.idSelezione)
            'trovo la temperatura più vicia delle 3 prove
            Dim DeltaT1 As Double = Math.Abs(TeMedia - genSel.TmediaProva1)
            Dim DeltaT2 As Double = Math.Abs(TeMedia - genSel.TmediaProva2)
            Dim DeltaT3 As Double = Math.Abs(TeMedia - genSel.TmediaProva3)
            Dim DifT As Double
            Dim k As Integer = 1
            DifT = DeltaT1
            ' k starts at 1 and changes only on a strict improvement, so a tie keeps the earlier
            ' test. With distances of 20, 10 and 10, DeltaT2 beats DeltaT1, DeltaT3 does not beat
            ' DeltaT2, and k becomes 2.
            If DeltaT2 < DeltaT1 Then
                If DeltaT3 < DeltaT2 Then
                    DifT = DeltaT3
                    k = 3
                Else
                    DifT = DeltaT2
                    k = 2
                End If
            Else
                ' This branch runs when test 2 is no closer than test 1, so test 3 must beat test
                ' 1 to be chosen.
                If DeltaT3 < DeltaT1 Then
                    DifT = DeltaT3
                    k = 3
                End If
            End If

            Dim percorso As String
            Dim NomeImm As String
            ' Only the file name of the archive image is kept and combined with
            ' Programma.Folder_Web. The folder part of that path is created if it does not exist
            ' yet.
            NomeImm = Path.GetFileName(genSel.Immagine)
            percorso = Path.Combine(Programma.Folder_Web, NomeImm)
            If Not System.IO.Directory.Exists(Path.GetDirectoryName(percorso)) Then
                System.IO.Directory.CreateDirectory(Path.GetDirectoryName(percorso))
            End If
            Dim immagine As String
            immagine = genSel.Immagine
            ' Backslashes become forward slashes only in this local copy. The alternative-image
            ' box below receives the unchanged archive path.
            immagine = Replace(immagine, "\", "/")


            ' These descriptive fields go into the embedded documents control for every
            ' calculation method, before any method-specific fields.
            Me.CtrGEN_DatiAggiuntiviDocumenti1.txtMarca.Text = genSel.Marca
            Me.CtrGEN_DatiAggiuntiviDocumenti1.txtModello.Text = genSel.Nome
            Me.CtrGEN_DatiAggiuntiviDocumenti1.txtMateriale.Text = genSel.Materiale
            Me.CtrGEN_DatiAggiuntiviDocumenti1.txtPeso.Text = genSel.Peso
            Me.CtrGEN_DatiAggiuntiviDocumenti1.txtDescrizione.Text = genSel.Descrizione
            Me.CtrGEN_DatiAggiuntiviDocumenti1.txtImmagineAlternativa.Text = genSel.Immagine

            ' Each calculation method has its own set of fields, and only the set for the current
            ' method is filled. Any other method value skips straight to the fuel selection.
            Select Case istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione
                Case 0
                    ' Air-fluid generators map to types 4 to 6: STANDARD gives 6, condensing
                    ' operation gives 4, and any other operation gives 5.
                    If genSel.Fluido = Archivi.Elementi.Generatore.E_FLUIDO.Aria Then
                        If genSel.Tipo = Archivi.Elementi.Generatore.E_TIPO_STD_COND.STANDARD Then
                            Me.cmbTipoGeneratore.SelectedIndex = 6
                        Else
                            Select Case genSel.Funzionamento
                                Case Archivi.Elementi.Generatore.E_FUNZIONAMENTO.aCondensazione
                                    'GENERATORE AD ARIA
                                    Me.cmbTipoGeneratore.SelectedIndex = 4
                                Case Else
                                    'GENERATORE AD ARIA
                                    Me.cmbTipoGeneratore.SelectedIndex = 5
                            End Select
                        End If
                    Else
                        ' For other fluids the classification decides the type. A classification
                        ' not listed here leaves cmbTipoGeneratore as it was.
                        Select Case genSel.Classificazione
                            Case Archivi.Elementi.Generatore.E_CLASSIFICAZIONE_GEN.GenCombustione
                                ' An atmospheric burner selects index 0 in both combos, and any
                                ' other burner selects 2 and 1. chkGenUnaStella is checked for
                                ' plain combustion and cleared for mixed photovoltaic.
                                If genSel.Bruciatore = Archivi.Elementi.Generatore.E_BRUCIATORE.ATMOSFERICO Then
                                    Me.cmbTipoGeneratore.SelectedIndex = 0
                                    Me.cmbSempAtmoAriaSoff.SelectedIndex = 0
                                Else
                                    Me.cmbTipoGeneratore.SelectedIndex = 2
                                    Me.cmbSempAtmoAriaSoff.SelectedIndex = 1
                                End If
                                chkGenUnaStella.Checked = True
                            Case Archivi.Elementi.Generatore.E_CLASSIFICAZIONE_GEN.GenMistoFotovoltaico
                                If genSel.Bruciatore = Archivi.Elementi.Generatore.E_BRUCIATORE.ATMOSFERICO Then
                                    Me.cmbTipoGeneratore.SelectedIndex = 0
                                    Me.cmbSempAtmoAriaSoff.SelectedIndex = 0
                                Else
                                    Me.cmbTipoGeneratore.SelectedIndex = 2
                                    Me.cmbSempAtmoAriaSoff.SelectedIndex = 1
                                End If
                                chkGenUnaStella.Checked = False

                            Case Archivi.Elementi.Generatore.E_CLASSIFICAZIONE_GEN.ModuliTecnologiciIntegrati
                                Me.cmbTipoGeneratore.SelectedIndex = 1
                            Case Archivi.Elementi.Generatore.E_CLASSIFICAZIONE_GEN.PompadiCalore
                                Me.cmbTipoGeneratore.SelectedIndex = 3
                        End Select
                    End If
                    ' Values come from the chosen test k. Full-load power fills both the plain and
                    ' the W boxes, and minimum power comes from Dati30. Percentages are divided by
                    ' 100, so an archive efficiency of 92 becomes 0.92.
                    Select Case k
                        Case 1
                            Me.txtFi_gn_Pn_Semp.TextBox.Value = genSel.Dati100.Potenza1
                            Me.txtFi_gn_Pn_SempMIN.TextBox.Value = genSel.Dati30.PotenzaMinima1
                            Me.txtFi_gn_Pn_SempW.TextBox.Value = genSel.Dati100.Potenza1
                            Me.txtFi_gn_Pn_SempMINW.TextBox.Value = genSel.Dati30.PotenzaMinima1
                            Me.txtEta30_Semp.Value = genSel.Dati30.EtaMin_1 / 100
                            Me.txtEta100_Semp.Value = genSel.Dati100.Eta_1 / 100
                        Case 2
                            Me.txtFi_gn_Pn_Semp.TextBox.Value = genSel.Dati100.Potenza2
                            Me.txtFi_gn_Pn_SempMIN.TextBox.Value = genSel.Dati30.PotenzaMinima2
                            Me.txtFi_gn_Pn_SempW.TextBox.Value = genSel.Dati100.Potenza2
                            Me.txtFi_gn_Pn_SempMINW.TextBox.Value = genSel.Dati30.PotenzaMinima2
                            Me.txtEta30_Semp.Value = genSel.Dati30.EtaMin_2 / 100
                            Me.txtEta100_Semp.Value = genSel.Dati100.Eta_2 / 100
                        Case 3
                            Me.txtFi_gn_Pn_Semp.TextBox.Value = genSel.Dati100.Potenza3
                            Me.txtFi_gn_Pn_SempMIN.TextBox.Value = genSel.Dati30.PotenzaMinima3
                            Me.txtFi_gn_Pn_SempW.TextBox.Value = genSel.Dati100.Potenza3
                            Me.txtFi_gn_Pn_SempMINW.TextBox.Value = genSel.Dati30.PotenzaMinima3
                            Me.txtEta30_Semp.Value = genSel.Dati30.EtaMin_3 / 100
                            Me.txtEta100_Semp.Value = genSel.Dati100.Eta_3 / 100
                    End Select
                    ' With separate contributions, pump and burner absorption go into separate
                    ' boxes. Otherwise the total goes into the first box and the second is zeroed.
                    If genSel.Dati100.ContributiSeparati Then
                        Me.txtWgn_Po_Semp.Value = genSel.Dati100.WPompa
                        Me.txtWaux_Pn_Semp.Value = genSel.Dati100.WBruciatore
                    Else
                        Me.txtWgn_Po_Semp.Value = genSel.Dati100.WTot
                        Me.txtWaux_Pn_Semp.Value = 0
                    End If
                    ' Only ESTERNO selects index 1 of cmbF2. Every other installation gives 0.
                    Select Case genSel.Installazione
                        Case Archivi.Elementi.Generatore.E_INSTALLAZIONE_GEN.ESTERNO
                            Me.cmbF2.SelectedIndex = 1
                        Case Else
                            Me.cmbF2.SelectedIndex = 0
                    End Select
                    ' cmbF7 bands the return temperature: up to 40 gives 0, above 40 up to 50
                    ' gives 1, above 50 up to 60 gives 2, and above 60 gives 3. For example, 45
                    ' selects index 1. If the return box is empty here, CDbl fails and the error
                    ' message is shown.
                    If CDbl(Me.txtTRitornoProgetto.TextBox.Value) <= 40 Then
                        Me.cmbF7.SelectedIndex = 0
                    Else
                        If CDbl(Me.txtTRitornoProgetto.TextBox.Value) > 40 And CDbl(Me.txtTRitornoProgetto.TextBox.Value) <= 50 Then
                            Me.cmbF7.SelectedIndex = 1
                        Else
                            If CDbl(Me.txtTRitornoProgetto.TextBox.Value) > 50 And CDbl(Me.txtTRitornoProgetto.TextBox.Value) <= 60 Then
                                Me.cmbF7.SelectedIndex = 2
                            Else
                                Me.cmbF7.SelectedIndex = 3
                            End If
                        End If
                    End If
                    'se salto termico nominale fornito dal costruttore è maggiore del salto preso in base alla Tritorno puo' andare
                    Dim deltaTNom As Double = ((genSel.TMaxScaricoFiumi_Nom - CDbl(txtTRitornoProgetto.TextBox.Value)))
                    If deltaTNom <= 12 Then
                        Me.cmbSaltoTermicoF7.SelectedIndex = 0
                    Else
                        If deltaTNom > 12 And deltaTNom <= 24 Then
                            Me.cmbSaltoTermicoF7.SelectedIndex = 1
                        Else
                            Me.cmbSaltoTermicoF7.SelectedIndex = 2
                        End If
                    End If
                ' Method 1: STANDARD maps to type 2 for METANO and to 3 for other fuels, and
                ' Stagno maps to 0. Any other type leaves the combo unchanged.
                Case 1
                    If genSel.Tipo = Archivi.Elementi.Generatore.E_TIPO_STD_COND.STANDARD Then
                        If genSel.Combustibile = Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.METANO Then
                            Me.cmbTipoGeneratore.SelectedIndex = 2
                        Else
                            Me.cmbTipoGeneratore.SelectedIndex = 3
                        End If
                    ElseIf genSel.Tipo = Archivi.Elementi.Generatore.E_TIPO_STD_COND.Stagno Then
                        Me.cmbTipoGeneratore.SelectedIndex = 0
                    End If
                    ' Nominal and intermediate power and efficiency come from Dati100 and Dati30
                    ' of test k, with efficiencies divided by 100.
                    Select Case k
                        Case 1
                            If genSel.TmediaProva1 = 0 Then genSel.TmediaProva1 = 70
                            Me.txtFi_gn_Pn.TextBox.Value = genSel.Dati100.Potenza1
                            Me.txtEta_gn_Pn.Value = genSel.Dati100.Eta_1 / 100
                            Me.txtFi_gn_Pint.Value = genSel.Dati30.Potenza1
                            Me.txtEta_gn_Pint.Value = genSel.Dati30.Eta_1 / 100
                        Case 2
                            Me.txtFi_gn_Pn.TextBox.Value = genSel.Dati100.Potenza2
                            Me.txtEta_gn_Pn.Value = genSel.Dati100.Eta_2 / 100
                            Me.txtFi_gn_Pint.Value = genSel.Dati30.Potenza2
                            Me.txtEta_gn_Pint.Value = genSel.Dati30.Eta_2 / 100
                        Case 3
                            Me.txtFi_gn_Pn.TextBox.Value = genSel.Dati100.Potenza3
                            Me.txtEta_gn_Pn.Value = genSel.Dati100.Eta_3 / 100
                            Me.txtFi_gn_Pint.Value = genSel.Dati30.Potenza3
                            Me.txtEta_gn_Pint.Value = genSel.Dati30.Eta_3 / 100
                    End Select
                    ' The W boxes take DatiACS powers 1 and 2 whatever k is, and the test
                    ' temperature box is always set to 70.
                    Me.txtFi_gn_PnW.TextBox.Value = genSel.DatiACS.Potenza1
                    Me.txtFi_gn_PintW.Value = genSel.DatiACS.Potenza2
                    Me.txtTeta_gn_test_Pn.Value = 70
                    ' Auxiliary power is burner plus pump when contributions are separate,
                    ' otherwise the stored total. The same rule is applied separately to Dati100
                    ' and Dati30.
                    If genSel.Dati100.ContributiSeparati = True Then
                        Me.txtW_aux_Pn.Value = genSel.Dati100.WBruciatore + genSel.Dati100.WPompa
                    Else
                        Me.txtW_aux_Pn.Value = genSel.Dati100.WTot
                    End If
                    If genSel.Dati30.ContributiSeparati = True Then
                        Me.txtW_aux_Pint.Value = genSel.Dati30.WBruciatore + genSel.Dati30.WPompa
                    Else
                        Me.txtW_aux_Pint.Value = genSel.Dati30.WTot
                    End If
                    ' Only AriaSoffiata selects index 1, and every other burner gives 0.
                    If genSel.Bruciatore = Archivi.Elementi.Generatore.E_BRUCIATORE.AriaSoffiata Then
                        Me.cmbB2AtmoAriaSoff.SelectedIndex = 1
                    Else
                        Me.cmbB2AtmoAriaSoff.SelectedIndex = 0
                    End If
                    ' An installation not listed here leaves cmbUbicazioneGeneratore unchanged.
                    Select Case genSel.Installazione
                        Case Archivi.Elementi.Generatore.E_INSTALLAZIONE_GEN.ESTERNO
                            Me.cmbUbicazioneGeneratore.SelectedIndex = 2
                        Case Archivi.Elementi.Generatore.E_INSTALLAZIONE_GEN.INTERNO
                            Me.cmbUbicazioneGeneratore.SelectedIndex = 0
                        Case Archivi.Elementi.Generatore.E_INSTALLAZIONE_GEN.CENTRALE
                            Me.cmbUbicazioneGeneratore.SelectedIndex = 1
                        Case Archivi.Elementi.Generatore.E_INSTALLAZIONE_GEN.INTERNO
                            Me.cmbUbicazioneGeneratore.SelectedIndex = 0
                    End Select
                    ' Stand-by loss and auxiliary power come from Dati0 regardless of k.
                    Me.txtFi_gn_l_Po.Value = genSel.Dati0.PotenzaPersaStandBy
                    Me.txtW_aux_Po.Value = genSel.Dati0.WTot

                ' Method 2 fills the B3 fields. STANDARD and Stagno each map condensing and
                ' Statico operation to a pair of type indices, and any other combination leaves
                ' the type unchanged.
                Case 2
                    If genSel.Tipo = Archivi.Elementi.Generatore.E_TIPO_STD_COND.STANDARD Then
                        Select Case genSel.Funzionamento
                            Case Archivi.Elementi.Generatore.E_FUNZIONAMENTO.aCondensazione
                                Me.cmbTipoGeneratore.SelectedIndex = 2
                            Case Archivi.Elementi.Generatore.E_FUNZIONAMENTO.Statico
                                Me.cmbTipoGeneratore.SelectedIndex = 3
                        End Select

                    ElseIf genSel.Tipo = Archivi.Elementi.Generatore.E_TIPO_STD_COND.Stagno Then
                        Select Case genSel.Funzionamento
                            Case Archivi.Elementi.Generatore.E_FUNZIONAMENTO.aCondensazione
                                Me.cmbTipoGeneratore.SelectedIndex = 0
                            Case Archivi.Elementi.Generatore.E_FUNZIONAMENTO.Statico
                                Me.cmbTipoGeneratore.SelectedIndex = 1
                        End Select
                    End If
                    ' The flow of test k fills both txtB3_ficn and txtB3_firef, and Dati30
                    ' supplies the minimum. Efficiencies are divided by 100.
                    Select Case k
                        Case 1
                            Me.txtB3_ficn.TextBox.Value = genSel.Dati100.Portata1
                            Me.txtB3_firef.Value = genSel.Dati100.Portata1
                            Me.txtB3_ficnmin.Value = genSel.Dati30.Portata1
                            Me.txtB3_Eta30.TextBox.Value = genSel.Dati30.Eta_1 / 100
                            Me.txtB3_Eta100.TextBox.Value = genSel.Dati100.Eta_1 / 100
                        Case 2
                            Me.txtB3_ficn.TextBox.Value = genSel.Dati100.Portata2
                            Me.txtB3_firef.Value = genSel.Dati100.Portata2
                            Me.txtB3_ficnmin.Value = genSel.Dati30.Portata2
                            Me.txtB3_Eta30.TextBox.Value = genSel.Dati30.Eta_2 / 100
                            Me.txtB3_Eta100.TextBox.Value = genSel.Dati100.Eta_2 / 100
                        Case 3
                            Me.txtB3_ficn.TextBox.Value = genSel.Dati100.Portata3
                            Me.txtB3_firef.Value = genSel.Dati100.Portata3
                            Me.txtB3_ficnmin.Value = genSel.Dati30.Portata3
                            Me.txtB3_Eta30.TextBox.Value = genSel.Dati30.Eta_3 / 100
                            Me.txtB3_Eta100.TextBox.Value = genSel.Dati100.Eta_3 / 100
                    End Select

                    ' The W boxes use DatiACS flows whatever k is.
                    Me.txtB3_ficnW.TextBox.Value = genSel.DatiACS.Portata1
                    Me.txtB3_ficnminW.Value = genSel.DatiACS.Portata3
                    Me.txtB3_firefW.Value = genSel.DatiACS.Portata1

                    ' A burner other than ATMOSFERICO or AriaSoffiata leaves cmbB3_B18 unchanged.
                    ' The same holds for cmbB3_B17 further down.
                    If genSel.Bruciatore = Archivi.Elementi.Generatore.E_BRUCIATORE.ATMOSFERICO Then
                        Me.cmbB3_B18.SelectedIndex = 0
                    ElseIf genSel.Bruciatore = Archivi.Elementi.Generatore.E_BRUCIATORE.AriaSoffiata Then
                        Me.cmbB3_B18.SelectedIndex = 1
                    End If
                    ' Without separate contributions, both the burner and auxiliary boxes are set
                    ' to 0.
                    If genSel.Dati100.ContributiSeparati Then
                        Me.txtB3_wbr.Value = genSel.Dati100.WBruciatore
                        Me.txtB3_waf.Value = genSel.Dati100.WPompa
                    Else
                        Me.txtB3_wbr.Value = 0
                        Me.txtB3_waf.Value = 0
                    End If
                    If genSel.Dati30.ContributiSeparati Then
                        Me.txtB3_wbrmin.Value = genSel.Dati30.WBruciatore
                    Else
                        Me.txtB3_wbrmin.Value = 0
                    End If
                    ' Any fan type not listed here selects index 2.
                    Select Case genSel.TipoVentilatore
                        Case Archivi.Elementi.Generatore.E_TIPOVENTILATORE.BLuminoso
                            Me.cmbB3_Wbr_min.SelectedIndex = 4
                        Case Archivi.Elementi.Generatore.E_TIPOVENTILATORE.BNeriPre
                            Me.cmbB3_Wbr_min.SelectedIndex = 0
                        Case Archivi.Elementi.Generatore.E_TIPOVENTILATORE.BNeriBase
                            Me.cmbB3_Wbr_min.SelectedIndex = 1
                        Case Archivi.Elementi.Generatore.E_TIPOVENTILATORE.RadianteOCondenzazione
                            Me.cmbB3_Wbr_min.SelectedIndex = 3
                        Case Else
                            Me.cmbB3_Wbr_min.SelectedIndex = 2
                    End Select
                    ' These nominal and minimum archive values are copied as stored, without
                    ' division by 100.
                    Me.txtB3_deltatwfl.Value = genSel.TMaxScaricoFiumi_Nom
                    Me.txtB3_o2fldry.Value = genSel.CO2gas_Nom
                    Me.txtB3_deltatwflmin.Value = genSel.TMaxScaricoFiumi_Min
                    ' A modulation type other than ARIA_GAS or GAS leaves cmbB3_O2_Pm unchanged.
                    If genSel.TipoModulazione = Archivi.Elementi.Generatore.E_TIPO_MODULAZIONE.ARIA_GAS Then
                        Me.cmbB3_O2_Pm.SelectedIndex = 0
                    ElseIf genSel.TipoModulazione = Archivi.Elementi.Generatore.E_TIPO_MODULAZIONE.GAS Then
                        Me.cmbB3_O2_Pm.SelectedIndex = 1
                    End If
                    Me.txtB3_o2fldrymin.Value = genSel.CO2gas_Min
                    ' cmbB3_B12 depends on fuel, typology and burner. For METANO, type B with
                    ' blown air gives 2. For GASOLIO or OLIOCOMBUSTIBILE, that case and type A
                    ' both give 3. Every other fuel resets the combo to 0.
                    If genSel.Combustibile = Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.METANO Then
                        Select Case genSel.Tipologia
                            Case Archivi.Elementi.Generatore.E_TIPOLOGIA_GEN.TIPOC
                                Me.cmbB3_B12.SelectedIndex = 0
                            Case Archivi.Elementi.Generatore.E_TIPOLOGIA_GEN.TIPOB
                                If genSel.Bruciatore = Archivi.Elementi.Generatore.E_BRUCIATORE.ATMOSFERICO Then
                                    Me.cmbB3_B12.SelectedIndex = 0
                                ElseIf genSel.Bruciatore = Archivi.Elementi.Generatore.E_BRUCIATORE.AriaSoffiata Then
                                    Me.cmbB3_B12.SelectedIndex = 2
                                End If
                            Case Archivi.Elementi.Generatore.E_TIPOLOGIA_GEN.TIPOA
                                Me.cmbB3_B12.SelectedIndex = 1
                        End Select

                    ElseIf genSel.Combustibile = Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GASOLIO Or genSel.Combustibile = Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.OLIOCOMBUSTIBILE Then
                        Select Case genSel.Tipologia
                            Case Archivi.Elementi.Generatore.E_TIPOLOGIA_GEN.TIPOC
                                Me.cmbB3_B12.SelectedIndex = 0
                            Case Archivi.Elementi.Generatore.E_TIPOLOGIA_GEN.TIPOB
                                If genSel.Bruciatore = Archivi.Elementi.Generatore.E_BRUCIATORE.ATMOSFERICO Then
                                    Me.cmbB3_B12.SelectedIndex = 0
                                ElseIf genSel.Bruciatore = Archivi.Elementi.Generatore.E_BRUCIATORE.AriaSoffiata Then
                                    Me.cmbB3_B12.SelectedIndex = 3
                                End If
                            Case Archivi.Elementi.Generatore.E_TIPOLOGIA_GEN.TIPOA
                                Me.cmbB3_B12.SelectedIndex = 3
                        End Select
                    Else
                        Me.cmbB3_B12.SelectedIndex = 0
                    End If
                    ' Flue losses with the burner on come from Dati100 and Dati30, and those with
                    ' the burner off come from Dati0.
                    Me.txtB3_pchon.Value = genSel.Dati100.PerditeCaminoON
                    Me.txtB3_PchonMin.Value = genSel.Dati30.PerditeCaminoON
                    ' Wall-hung generators map their material by lower-cased name, so case in the
                    ' archive does not matter, and unknown materials share index 2 with ghisa.
                    ' BASAMENTO gives 0, and any other position leaves the combo unchanged.
                    If genSel.Posizione = Archivi.Elementi.Generatore.E_POSIZIONE_GEN.MURALE Then
                        Select Case (genSel.Materiale.ToLower)
                            Case "acciaio"
                                Me.cmbB3_B13.SelectedIndex = 1
                            Case "alluminio"
                                Me.cmbB3_B13.SelectedIndex = 0
                            Case "ghisa"
                                Me.cmbB3_B13.SelectedIndex = 2
                            Case Else
                                Me.cmbB3_B13.SelectedIndex = 2
                        End Select
                    ElseIf genSel.Posizione = Archivi.Elementi.Generatore.E_POSIZIONE_GEN.BASAMENTO Then
                        Me.cmbB3_B13.SelectedIndex = 0
                    End If
                    If genSel.Bruciatore = Archivi.Elementi.Generatore.E_BRUCIATORE.ATMOSFERICO Then
                        Me.cmbB3_B17.SelectedIndex = 5
                    ElseIf genSel.Bruciatore = Archivi.Elementi.Generatore.E_BRUCIATORE.AriaSoffiata Then
                        Me.cmbB3_B17.SelectedIndex = 3
                    End If
                    Me.txtB3_Pchoff.Value = genSel.Dati0.PerditeCaminoOFF
                    ' cmbB3_B16 is always reset to its first entry.
                    Me.cmbB3_B16.SelectedIndex = 0
                    Me.txtB3_pgnenv.Value = genSel.Dati100.PerditeMantello
                    ' For ESTERNO the typology decides the index: C or A gives 0, and B gives 1.
                    Select Case genSel.Installazione
                        Case Archivi.Elementi.Generatore.E_INSTALLAZIONE_GEN.CENTRALE
                            Me.cmbB3_B15.SelectedIndex = 2
                        Case Archivi.Elementi.Generatore.E_INSTALLAZIONE_GEN.INTERNO
                            Me.cmbB3_B15.SelectedIndex = 3
                        Case Archivi.Elementi.Generatore.E_INSTALLAZIONE_GEN.ESTERNO
                            Select Case genSel.Tipologia
                                Case Archivi.Elementi.Generatore.E_TIPOLOGIA_GEN.TIPOC, Archivi.Elementi.Generatore.E_TIPOLOGIA_GEN.TIPOA
                                    Me.cmbB3_B15.SelectedIndex = 0
                                Case Archivi.Elementi.Generatore.E_TIPOLOGIA_GEN.TIPOB
                                    Me.cmbB3_B15.SelectedIndex = 1
                            End Select
                        Case Archivi.Elementi.Generatore.E_INSTALLAZIONE_GEN.INTERNO
                            Me.cmbB3_B15.SelectedIndex = 3
                    End Select

            End Select
            ' The fuel is chosen by display text for every calculation method. A fuel value not
            ' listed here leaves the combo unchanged.
            Select Case genSel.Combustibile
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.METANO
                    Me.cmbTipoCombustibile.Text = "Metano"
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GASOLIO
                    Me.cmbTipoCombustibile.Text = "Gasolio"
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GPL
                    Me.cmbTipoCombustibile.Text = "GPL"
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.OLIOCOMBUSTIBILE
                    Me.cmbTipoCombustibile.Text = "Olio combustibile"
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.Etano
                    Me.cmbTipoCombustibile.Text = "Etano"
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.Propano
                    Me.cmbTipoCombustibile.Text = "Propano"
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.Butano
                    Me.cmbTipoCombustibile.Text = "Butano"
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.Pellet
                    Me.cmbTipoCombustibile.Text = "Biomasse-Pellet"
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.ENERGIA_ELETTRICA
                    Me.cmbTipoCombustibile.Text = "Energia elettrica"
                Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.Teleriscaldamento
                    Me.cmbTipoCombustibile.Text = "Combustibile per Teleriscaldamento"
            End Select
            ' Seasonal efficiency is copied as stored, without division by 100.
            Me.txtEtaS_Semp.Value = genSel.EtaS
            ' The locks are released after filling, so the loaded power and efficiency values can
            ' be edited.
            Me.lockPn_Semp.Locked = False
            Me.lockPn.Locked = False
            Me.lockB3_ficn.Locked = False
            Me.lockB3_Eta.Locked = False
        End If
        ' The normal exit must skip the handler label, or the error box would appear on every run.
        Exit Sub
ErroreSelezione:
        ' Shows the description of the statement that failed. Fields already filled before the
        ' failure keep their new values.
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "TERMOLOG")
    End Sub

#End Region


End Class
