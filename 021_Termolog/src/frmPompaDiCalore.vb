' Edits a heat pump generator and, when one is passed in, the reversible instance that holds its
' cooling settings, both hosted by the CtrPompaDiCalore1 user control. The constructor takes the
' building and project from ClGlobal, may overwrite the design temperatures from a chosen central
' plant, and hands both instances to the control. The Shown handler calls Mostra and Init, which
' choose the heating/hot-water panel, the cooling panel or both from the service flags and copy
' instance values into the textboxes. OK validates through the control's Registra and then
' controlliCampi, and writes the textbox values back into the instances. The DataChangeListener is
' suspended during every programmatic fill, so FormClosing asks for confirmation only after real
' edits.
Imports Termolog.Strumenti.Programma
Imports Termolog.Archivi.Elementi
Imports RensaTra
Imports RensaTra.Controlli
Imports RensaTra.HelperUserControl
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi

Public Class frmPompaDiCalore
    Inherits LogicalForm

    ''' <summary>
    ''' Taken from ClGlobal in the constructor. Edificio is later used to look up storage tanks by
    ''' GUID when the hot-sink temperatures are defaulted.
    ''' </summary>
    Dim ProgettoCorrente As clProgetto
    Dim FolderTemp As String = ""
    Dim Edificio As TERMOLOG.Archivi.Edificio.Edificio

    ''' <summary>
    ''' Watches only the controls of the three panels registered in the constructor. Edits inside
    ''' CtrPompaDiCalore1 are tracked by its own Modificato flag, and FormClosing checks both.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener
    ''' <summary>
    ''' When guidCentraleSorgente is non-empty, the design temperatures of that central plant
    ''' overwrite those in _istanzaGeneratore before the control sees them. _istanzaGeneratoreRev
    ''' stays Nothing for a generator that is not reversible.
    ''' </summary>
    Public Sub New(_istanzaGeneratore As clPompaDiCalore, Optional _istanzaGeneratoreRev As clPompaDiCalore = Nothing, Optional guidCentraleSorgente As String = "")

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        dataListener = New DataChangeListener
        ' Registration comes first so that SospendiListener covers everything else the constructor
        ' does.
        dataListener.RegistraControllo(PanelTemperature_H_W)
        dataListener.RegistraControllo(PanelTemperature_C)
        dataListener.RegistraControllo(PanelPortataAriaTrattata)

        'disattivo il controllo dei cambiamenti per evitare intrusioni da parte del listener sui controlli durante le inizializzazioni asincrone
        dataListener.SospendiListener()

        Edificio = ClGlobal.edificio
        FolderTemp = ClGlobal.folderTemp
        ProgettoCorrente = ClGlobal.prog

        ' The window title is the production category the generator belongs to in the current
        ' building and project.
        Me.Text = _istanzaGeneratore.Appartenenza_Categoria_Produzione(Edificio, ProgettoCorrente)

        tipTFissa.SetMsgTip(Strumenti.Programma.File_Tooltip, "000103_Generatori_PDCRaff_TemperaturaEsterna", Strumenti.Programma.Folder_ImmaginiHelp)

        InitNumericTextbox(txtTint, 100, 1, 0)
        InitNumericTextbox(txtTest, 100, 1, 0)

        InitNumericTextbox(txtTMandataProgetto, 100, 1, 0)
        InitNumericTextbox(txtTRitornoProgetto, 100, 1, 0)
        InitNumericTextbox(txtTMediaProva, 100, 1, 0)
        InitNumericTextbox(txtTPozzoCaldo_Riscaldamento, 100, 1, 0)
        InitNumericTextbox(txtTPozzoCaldo_ACS, 100, 1, 0)
        InitNumericTextbox(txtPbollaria, 100000, 1, 0)


        ' Mandata and ritorno are copied as given. The test mean is their average: mandata 45 and
        ' ritorno 35 give 40. These values are stored in the instance, so they reach the textboxes
        ' only when Init runs on Shown.
        If guidCentraleSorgente <> "" Then
            Dim _Mandata As Double
            Dim _Ritorno As Double
            Dim _PozzoCaldo_RISC As Double
            Dim _PozzoCaldo_ACS As Double
            ClGlobal.edificio.CentraliTermiche.Find(guidCentraleSorgente).dammiTemperaturePDCdaTipoTerminale(_Mandata, _Ritorno, _PozzoCaldo_RISC, _PozzoCaldo_ACS)
            _istanzaGeneratore.TemperaturaMandataProgetto = _Mandata : _istanzaGeneratore.TemperaturaRitornoProgetto = _Ritorno
            _istanzaGeneratore.TemperaturaMediaProva = (_Mandata + _Ritorno) / 2
            _istanzaGeneratore.TPozzoCaldo_RISC = _PozzoCaldo_RISC
            _istanzaGeneratore.TPozzoCaldo_ACS = _PozzoCaldo_ACS
        End If

        ' Passing Nothing leaves the control without a reversible instance. Init and the archive
        ' link later test for that case.
        If IsNothing(_istanzaGeneratoreRev) Then
            CtrPompaDiCalore1.Init(_istanzaGeneratore, Nothing)
        Else
            CtrPompaDiCalore1.Init(_istanzaGeneratore, _istanzaGeneratoreRev)
        End If

        Me.Refresh()

        ' KeyPreview lets the form's KeyDown handler see Escape even when a child control has
        ' focus.
        Me.KeyPreview = True

        'riattivo il controllo dei cambiamenti
        dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' metodo che prende i valori della temperatura dal generatore della stessa centrale
    ''' </summary>
    ''' <param name="guidCentraleSorgente">guid della centrale da cui prendere i valori</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function copiaTemperatureDaAltroGen(ByRef _istanzaGeneratore As clPompaDiCalore, guidCentraleSorgente As String)
        ' Any runtime error skips to the next statement, so a failed cast or a missing central
        ' leaves the fields as they already are.
        On Error Resume Next
        Dim edificioCorrente = ClGlobal.edificio
        Dim Progetto = ClGlobal.prog
        ' Only the plants returned as active for the current project are searched for the GUID.
        Dim riscaldamento = edificioCorrente.Get_CentraliTermiche_Attive(Progetto, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
        For i = 0 To riscaldamento.Count - 1
            If riscaldamento(i).GUID = guidCentraleSorgente Then
                ' Continue For moves to the next central plant when the matching one has no
                ' generators.
                If IsNothing(riscaldamento(i).generatori_XML) OrElse riscaldamento(i).generatori_XML.Count = 0 Then Continue For
                For j = 0 To riscaldamento(i).generatori_XML.Count - 1
                    ' Only the first generator of a listed category is used. Generators of other
                    ' categories are passed over, and the loop goes on to the next one.
                    Select Case riscaldamento(i).generatori_XML(j).categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                            _istanzaGeneratore.TemperaturaMandataProgetto = CType(riscaldamento(i).generatori_XML(j), clGeneratore_Gas_CombustibileFossile).TemperaturaMandataProgetto
                            _istanzaGeneratore.TemperaturaRitornoProgetto = CType(riscaldamento(i).generatori_XML(j), clGeneratore_Gas_CombustibileFossile).TemperaturaRitornoProgetto
                            _istanzaGeneratore.TemperaturaMediaProva = (_istanzaGeneratore.TemperaturaMandataProgetto + _istanzaGeneratore.TemperaturaRitornoProgetto) / 2
                            ' The heating hot sink is set to the mean of mandata and ritorno: 70
                            ' and 50 give 60. The ACS hot sink is fixed at 55.
                            _istanzaGeneratore.TPozzoCaldo_RISC = (_istanzaGeneratore.TemperaturaMandataProgetto + _istanzaGeneratore.TemperaturaRitornoProgetto) / 2
                            _istanzaGeneratore.TPozzoCaldo_ACS = 55
                            ' Exit For leaves the inner generator loop only. The outer loop is
                            ' left at the Exit For after Next.
                            Exit For
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO

                            _istanzaGeneratore.TemperaturaMandataProgetto = CType(riscaldamento(i).generatori_XML(j), clPompaDiCalore).TemperaturaMandataProgetto
                            _istanzaGeneratore.TemperaturaRitornoProgetto = CType(riscaldamento(i).generatori_XML(j), clPompaDiCalore).TemperaturaRitornoProgetto

                            _istanzaGeneratore.TemperaturaMediaProva = (_istanzaGeneratore.TemperaturaMandataProgetto + _istanzaGeneratore.TemperaturaRitornoProgetto) / 2
                            _istanzaGeneratore.TPozzoCaldo_RISC = (_istanzaGeneratore.TemperaturaMandataProgetto + _istanzaGeneratore.TemperaturaRitornoProgetto) / 2
                            _istanzaGeneratore.TPozzoCaldo_ACS = 55
                            Exit For
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                            _istanzaGeneratore.TemperaturaMandataProgetto = CType(riscaldamento(i).generatori_XML(j), clGeneratore_Biomassa).TemperaturaMandataProgetto
                            _istanzaGeneratore.TemperaturaRitornoProgetto = CType(riscaldamento(i).generatori_XML(j), clGeneratore_Biomassa).TemperaturaRitornoProgetto
                            _istanzaGeneratore.TemperaturaMediaProva = (_istanzaGeneratore.TemperaturaMandataProgetto + _istanzaGeneratore.TemperaturaRitornoProgetto) / 2
                            _istanzaGeneratore.TPozzoCaldo_RISC = (_istanzaGeneratore.TemperaturaMandataProgetto + _istanzaGeneratore.TemperaturaRitornoProgetto) / 2
                            _istanzaGeneratore.TPozzoCaldo_ACS = 55
                            Exit For

                    End Select
                Next

                ' The GUID matched, so no other central plant is examined.
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' registra la sezione corretta della maschera
    ''' </summary>
    ''' <param name="Reversibile">indica se la sezione Raffrescamento è quella relativa al generatore Reversibile</param>
    ''' <remarks></remarks>
    Private Function RegistraGeneratoreC_QuestaForm(Reversibile As Boolean)

        'Cancello ogni traccia di errore.
        On Error Resume Next
        ' The function returns False whenever validation fails, and nothing is written in that
        ' case.
        RegistraGeneratoreC_QuestaForm = False

        If controlliCampi() = False Then
            Exit Function
        End If

        ' With Reversibile the cooling settings go to the reversible instance; otherwise they go
        ' to the main one. In both cases the target's service is forced to cooling (C).
        If Reversibile Then
            CtrPompaDiCalore1.istanzaGeneratoreRev.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

            CtrPompaDiCalore1.istanzaGeneratoreRev.RAFF_Tint = txtTint.Value
            CtrPompaDiCalore1.istanzaGeneratoreRev.RAFF_Test = txtTest.Value
            CtrPompaDiCalore1.istanzaGeneratoreRev.RAFF_bool_Test_Fissa = chkTEsternaFissa.Checked
        Else
            CtrPompaDiCalore1.istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

            CtrPompaDiCalore1.istanzaGeneratore.RAFF_Tint = txtTint.Value
            CtrPompaDiCalore1.istanzaGeneratore.RAFF_Test = txtTest.Value
            CtrPompaDiCalore1.istanzaGeneratore.RAFF_bool_Test_Fissa = chkTEsternaFissa.Checked
        End If

        RegistraGeneratoreC_QuestaForm = True

    End Function

    ''' <summary>
    ''' visualizza la sezione corretta della maschera
    ''' </summary>
    ''' <param name="Reversibile">indica se la sezione Raffrescamento è quella relativa al generatore Reversibile</param>
    ''' <remarks></remarks>
    Private Sub MostraGeneratoreC_QuestaForm(Reversibile As Boolean)

        'Cancello ogni traccia di errore.
        On Error Resume Next

        ' This call writes default values into txtTint and txtTest. The stored values assigned
        ' below must come after it, or the defaults would replace what was saved.
        AggiornaTesto_LabelTemperature(Reversibile)

        If Reversibile Then
            txtTint.Value = CtrPompaDiCalore1.istanzaGeneratoreRev.RAFF_Tint
            txtTest.Value = CtrPompaDiCalore1.istanzaGeneratoreRev.RAFF_Test
            chkTEsternaFissa.Checked = CtrPompaDiCalore1.istanzaGeneratoreRev.RAFF_bool_Test_Fissa
        Else
            txtTint.Value = CtrPompaDiCalore1.istanzaGeneratore.RAFF_Tint
            txtTest.Value = CtrPompaDiCalore1.istanzaGeneratore.RAFF_Test
            chkTEsternaFissa.Checked = CtrPompaDiCalore1.istanzaGeneratore.RAFF_bool_Test_Fissa
        End If

    End Sub

    ''' <summary>
    ''' Chooses the two label texts and default temperatures from the instance's air/water flags.
    ''' The flags are tested in the order aria-aria, aria-acqua, acqua-aria, acqua-acqua, and the
    ''' first true one wins. If none is set, the labels and values stay as they were.
    ''' </summary>
    Public Sub AggiornaTesto_LabelTemperature(Reversibile As Boolean)

        'Cancello ogni traccia di errore.
        On Error Resume Next

        If Reversibile Then
            ' External defaults are 35 for an air source and 30 for a water source. Internal
            ' defaults are 19 for an air output and 7 for a water output. For example, aria-acqua
            ' gives 35 and 7.
            If CtrPompaDiCalore1.istanzaGeneratoreRev.RAFF_bool_ARIA_ARIA Then
                lblTEsterna.Text = My.Resources.Temperatura_bulbo_secco_dell_a
                txtTest.Value = 35
                lblTInterna.Text = My.Resources.Temperatura_b_u_dell_aria_nell
                txtTint.Value = 19
            ElseIf CtrPompaDiCalore1.istanzaGeneratoreRev.RAFF_bool_ARIA_ACQUA Then
                lblTEsterna.Text = My.Resources.Temperatura_bulbo_secco_dell_a
                txtTest.Value = 35
                lblTInterna.Text = My.Resources.Temperatura_dell_acqua_in_usci
                txtTint.Value = 7
            ElseIf CtrPompaDiCalore1.istanzaGeneratoreRev.RAFF_bool_ACQUA_ARIA Then
                lblTEsterna.Text = My.Resources.Temperatura_di_ingresso_dell_a
                txtTest.Value = 30
                lblTInterna.Text = My.Resources.Temperatura_b_u_dell_aria_nell
                txtTint.Value = 19
            ElseIf CtrPompaDiCalore1.istanzaGeneratoreRev.RAFF_bool_ACQUA_ACQUA Then
                lblTEsterna.Text = My.Resources.Temperatura_di_ingresso_dell_a
                txtTest.Value = 30
                lblTInterna.Text = My.Resources.Temperatura_dell_acqua_in_usci
                txtTint.Value = 7
            End If
        Else
            If CtrPompaDiCalore1.istanzaGeneratore.RAFF_bool_ARIA_ARIA Then
                lblTEsterna.Text = My.Resources.Temperatura_bulbo_secco_dell_a
                txtTest.Value = 35
                lblTInterna.Text = My.Resources.Temperatura_b_u_dell_aria_nell
                txtTint.Value = 19
            ElseIf CtrPompaDiCalore1.istanzaGeneratore.RAFF_bool_ARIA_ACQUA Then
                lblTEsterna.Text = My.Resources.Temperatura_bulbo_secco_dell_a
                txtTest.Value = 35
                lblTInterna.Text = My.Resources.Temperatura_dell_acqua_in_usci
                txtTint.Value = 7
            ElseIf CtrPompaDiCalore1.istanzaGeneratore.RAFF_bool_ACQUA_ARIA Then
                lblTEsterna.Text = My.Resources.Temperatura_di_ingresso_dell_a
                txtTest.Value = 30
                lblTInterna.Text = My.Resources.Temperatura_b_u_dell_aria_nell
                txtTint.Value = 19
            ElseIf CtrPompaDiCalore1.istanzaGeneratore.RAFF_bool_ACQUA_ACQUA Then
                lblTEsterna.Text = My.Resources.Temperatura_di_ingresso_dell_a
                txtTest.Value = 30
                lblTInterna.Text = My.Resources.Temperatura_dell_acqua_in_usci
                txtTint.Value = 7
            End If
        End If

        'ridimensiono il pannello che contiene i due controlli TExt e TInt
        PanelTemp2.Left = Math.Max(lblTEsterna.Left + lblTEsterna.Width, lblTInterna.Left + lblTInterna.Width) + 5

    End Sub

    ''' <summary>
    ''' Writes heating and hot-water values into the main instance only; a reversible instance is
    ''' never touched here. TemperaturaMediaProva comes from txtTMediaProva, which the
    ''' mandata/ritorno TextChanged handler keeps equal to their average.
    ''' </summary>
    Private Sub RegistraGeneratoreHW_QuestaForm()

        'Cancello ogni traccia di errore.
        On Error Resume Next

        'Variabili...
        CtrPompaDiCalore1.istanzaGeneratore.Pbollaria = txtPbollaria.Value
        CtrPompaDiCalore1.istanzaGeneratore.TemperaturaMandataProgetto = txtTMandataProgetto.Value
        CtrPompaDiCalore1.istanzaGeneratore.TemperaturaRitornoProgetto = txtTRitornoProgetto.Value
        CtrPompaDiCalore1.istanzaGeneratore.TemperaturaMediaProva = txtTMediaProva.Value

        CtrPompaDiCalore1.istanzaGeneratore.TPozzoCaldo_ACS = txtTPozzoCaldo_ACS.Value
        CtrPompaDiCalore1.istanzaGeneratore.TPozzoCaldo_RISC = txtTPozzoCaldo_Riscaldamento.Value
    End Sub

    ''' <summary>
    ''' Checks only the frames that are visible. The first failure shows a message, moves focus to
    ''' the offending box and returns False.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        controlliCampi = False

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' controllo tmandata
        If FrameTRISC.Visible Then
            ' Mandata must be 18 to 100 and ritorno 2 to 100. Ritorno may not exceed mandata, and
            ' the two must differ by at least 1: 45 and 44.5 are rejected, 45 and 44 pass.
            If txtTMandataProgetto.Value < 18 Then
                MsgBox(My.Resources.La_temperatura_di_mandata_di_p0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTMandataProgetto.Focus()
                Exit Function
            ElseIf txtTMandataProgetto.Value > 100 Then
                MsgBox(My.Resources.La_temperatura_di_mandata_di_p1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTMandataProgetto.Focus()
                Exit Function
            ElseIf txtTRitornoProgetto.Value < 2 Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p2, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Exit Function
            ElseIf txtTRitornoProgetto.Value > 100 Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p3, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Exit Function
            ElseIf txtTRitornoProgetto.Value > txtTMandataProgetto.Value Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Exit Function
            ElseIf Math.Abs(txtTRitornoProgetto.Value - txtTMandataProgetto.Value) < 1 Then
                MsgBox(My.Resources.La_temperatura_di_ritorno_di_p1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTRitornoProgetto.Focus()
                Exit Function
            End If
        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' controllo temperatura acqua pozzo caldo
        If FrameTPozzoCaldoRISC.Visible Then
            ' The range check is skipped when the box shows the literal text "calcolato", which is
            ' shown for a computed sink. Otherwise the value must be 20 to 100.
            If txtTPozzoCaldo_Riscaldamento.Text <> "calcolato" Then
                If txtTPozzoCaldo_Riscaldamento.Value < 20 Then
                    MsgBox(My.Resources.La_temperatura_di_progetto_sul, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtTPozzoCaldo_Riscaldamento.Focus()
                    Exit Function
                ElseIf txtTPozzoCaldo_Riscaldamento.Value > 100 Then
                    MsgBox(My.Resources.La_temperatura_di_progetto_sul0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    txtTPozzoCaldo_Riscaldamento.Focus()
                    Exit Function
                End If
            End If
        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' controllo temperatura acqua pozzo caldo
        If FrameTPozzoCaldoACS.Visible Then
            ' The ACS sink must be 18 to 100. A 0 left by SettaTPozzoCaldo_ACS, when there is no
            ' storage, blocks OK while this frame is visible.
            If txtTPozzoCaldo_ACS.Value < 18 Then
                MsgBox(My.Resources.La_temperatura_di_progetto_sul1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTPozzoCaldo_ACS.Focus()
                Exit Function
            ElseIf txtTPozzoCaldo_ACS.Value > 100 Then
                MsgBox(My.Resources.La_temperatura_di_progetto_sul2, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtTPozzoCaldo_ACS.Focus()
                Exit Function
            End If
        End If


        controlliCampi = True
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        'Cancello ogni traccia di errore.
        On Error Resume Next

        ' The control validates and saves its own fields first and shows its own message on
        ' failure. The form's checks run only after that succeeds.
        If CtrPompaDiCalore1.Registra("") = False Then
            Return '// Qualcosa e' andato storto, e' stato mostrato un
            'msgbox quindi esci da qui senza provare a registrare.
        End If

        If controlliCampi() = False Then
            Exit Sub
        End If

        ' With both heating and cooling, the cooling values go to the reversible instance and the
        ' others to the main one. With cooling only, the cooling values go to the main instance.
        ' Every other case saves only heating and hot-water values.
        If CtrPompaDiCalore1.istanzaGeneratore.Serve_H AndAlso CtrPompaDiCalore1.istanzaGeneratore.Serve_C Then
            RegistraGeneratoreHW_QuestaForm()

            RegistraGeneratoreC_QuestaForm(True)
        ElseIf CtrPompaDiCalore1.istanzaGeneratore.Serve_C Then
            RegistraGeneratoreC_QuestaForm(False)
        Else
            RegistraGeneratoreHW_QuestaForm()
        End If

        ' Clearing both the listener and the control's Modificato flag before Close stops
        ' FormClosing from asking to discard the changes just saved.
        dataListener.ResetListener()

        CtrPompaDiCalore1.FlipModificato(False)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Close raises FormClosing, which may keep the form open if there are unsaved edits.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPompaDiCalore_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Asks only when the panels or the control report changes. Answering No sets e.Cancel, so
        ' the form stays open whichever button or key started the close.
        If dataListener.IsDataChanged OrElse CtrPompaDiCalore1.Modificato Then

            If MsgBox(Msgbox_Abbandonare, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub frmPompaDiCalore_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape behaves like Cancel, including the unsaved-changes prompt.
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The combo is filled with the listener suspended so that filling it does not count as a
        ' user edit.
        dataListener.SospendiListener()
        Archivio_EsponiPompe(ComboBox1)
        dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' The treated-air-flow panel is shown only when the main instance serves heating (H) exactly
    ''' and the energy source is outside air. Every other case leaves it hidden.
    ''' </summary>
    Private Sub Visibilita_PanelPortataAriaTrattata(index As clPompaDiCalore.E_FonteEnergia)
        On Error Resume Next

        PanelPortataAriaTrattata.Visible = False

        If CtrPompaDiCalore1.istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
            PanelPortataAriaTrattata.Visible = (index = clPompaDiCalore.E_FonteEnergia.AriaEsterna _
                                                        Or index = clPompaDiCalore.E_FonteEnergia.AriaEsterna)
        End If


    End Sub

    ''' <summary>
    ''' Values are loaded first, and then the two Setta routines replace an empty or zero hot-sink
    ''' value with a default. They need the loaded value to decide whether a default is required.
    ''' </summary>
    Private Sub MostraGeneratoreHW_QuestaForm()

        'Cancello ogni traccia di errore.
        On Error Resume Next

        'Variabili...
        txtPbollaria.Value = CtrPompaDiCalore1.istanzaGeneratore.Pbollaria
        txtTMandataProgetto.Value = CtrPompaDiCalore1.istanzaGeneratore.TemperaturaMandataProgetto
        txtTRitornoProgetto.Value = CtrPompaDiCalore1.istanzaGeneratore.TemperaturaRitornoProgetto
        txtTMediaProva.Value = CtrPompaDiCalore1.istanzaGeneratore.TemperaturaMediaProva
        txtTPozzoCaldo_Riscaldamento.Value = CtrPompaDiCalore1.istanzaGeneratore.TPozzoCaldo_RISC
        SettaTPozzoCaldo_RISC()

        txtTPozzoCaldo_ACS.Value = CtrPompaDiCalore1.istanzaGeneratore.TPozzoCaldo_ACS
        SettaTPozzoCaldo_ACS()

    End Sub

    ''' <summary>
    ''' Frame visibility must be set before the Mostra calls below, because SettaTPozzoCaldo_RISC
    ''' and SettaTPozzoCaldo_ACS act only on visible frames.
    ''' </summary>
    Private Sub Init()

        'Cancello ogni traccia di errore.
        On Error Resume Next
        'variabili...
        FrameTPozzoCaldoRISC.Visible = CtrPompaDiCalore1.istanzaGeneratore.Serve_H
        FrameTRISC.Visible = CtrPompaDiCalore1.istanzaGeneratore.Serve_H

        FrameTPozzoCaldoACS.Visible = CtrPompaDiCalore1.istanzaGeneratore.Serve_W

        Visibilita_PanelPortataAriaTrattata(CType(CtrPompaDiCalore1.istanzaGeneratore, clPompaDiCalore).FonteEnergia)

        ' The recoverable-percentage box is enabled only for hot-water service (W) with the
        ' endothermic box checked. Its Tag records whether the service is W.
        CtrPompaDiCalore1.txtPercentualeRecuperabile.Enabled =
            CtrPompaDiCalore1.istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W _
            And CtrPompaDiCalore1.chkEndotermico.Checked

        CtrPompaDiCalore1.txtPercentualeRecuperabile.Tag =
            (CtrPompaDiCalore1.istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)


        ' Both services: both panels are shown, with cooling read from the reversible instance.
        ' Cooling only: the cooling panel is shown, read from the main instance. Otherwise only
        ' heating and hot water are shown.
        If CtrPompaDiCalore1.istanzaGeneratore.Serve_H AndAlso CtrPompaDiCalore1.istanzaGeneratore.Serve_C Then

            CtrPompaDiCalore1.CambiaModo(True, True, True, False)

            PanelTemperature_C.Visible = True
            PanelTemperature_H_W.Visible = True


            MostraGeneratoreC_QuestaForm(True)
            MostraGeneratoreHW_QuestaForm()

            PanelMain.ScrollControlIntoView(PanelTemperature_H_W)

        ElseIf CtrPompaDiCalore1.istanzaGeneratore.Serve_C Then

            CtrPompaDiCalore1.CambiaModo(False, True, False, False)

            PanelTemperature_C.Visible = True
            PanelTemperature_H_W.Visible = False

            MostraGeneratoreC_QuestaForm(False)

            PanelMain.ScrollControlIntoView(PanelTemperature_C)

        Else

            PanelTemperature_C.Visible = False
            PanelTemperature_H_W.Visible = True

            MostraGeneratoreHW_QuestaForm()

            PanelMain.ScrollControlIntoView(PanelTemperature_H_W)

        End If

        ' Filling the fields may have flagged the control as modified, so the flag is cleared to
        ' start from a clean state.
        CtrPompaDiCalore1.FlipModificato(False)
    End Sub


    ''' <summary>
    ''' Mostra is called before Init, and the listener is reactivated and then reset. The baseline
    ''' for later change detection is therefore the state after initialisation.
    ''' </summary>
    Private Sub frmPompaDiCalore_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        dataListener.SospendiListener()
        CtrPompaDiCalore1.Mostra()
        Init()
        dataListener.AttivaListener()
        dataListener.ResetListener()
    End Sub

    Private Sub SettaTPozzoCaldo_ACS()
        'Cancello ogni traccia di errore.
        On Error Resume Next
        ' Counts as empty when the text is not numeric, is blank, or holds 0.
        Dim IsEmpty As Boolean = Not (IsNumeric(txtTPozzoCaldo_ACS.Text) AndAlso txtTPozzoCaldo_ACS.Text <> "")
        IsEmpty = IsEmpty OrElse txtTPozzoCaldo_ACS.Value = 0

        If FrameTPozzoCaldoACS.Visible Then
            If IsEmpty Then
                ' With a storage tank, the ACS sink takes the tank's Teta_s, looked up by GUID in
                ' the building. If the lookup fails, the error is skipped and the box keeps its
                ' value. Without a tank, the value becomes 0, and air-source pumps also show a
                ' notice.
                If CtrPompaDiCalore1.istanzaGeneratore.boolHoAccumulo_2013 Then
                    txtTPozzoCaldo_ACS.Value = Edificio.Accumuli.Find(CtrPompaDiCalore1.istanzaGeneratore.GUID_ACCUMULO_2013).Teta_s
                Else
                    If CtrPompaDiCalore1.istanzaGeneratore.FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaEsterna Or CtrPompaDiCalore1.istanzaGeneratore.FonteEnergia = clPompaDiCalore.E_FonteEnergia.AriaInternaIndipClima Then
                        MsgBox(My.Resources.E_necessario_impostare_l_accum, vbInformation, My.Resources.Attenzione)
                    End If
                    txtTPozzoCaldo_ACS.Value = 0
                End If
            End If
        End If
    End Sub


    Private Sub SettaTPozzoCaldo_RISC()
        'Cancello ogni traccia di errore.
        On Error Resume Next
        ' Same emptiness test as for ACS: non-numeric, blank or 0.
        Dim IsEmpty As Boolean = Not (IsNumeric(txtTPozzoCaldo_Riscaldamento.Text) AndAlso Not String.IsNullOrEmpty(txtTPozzoCaldo_Riscaldamento.Text))
        IsEmpty = IsEmpty OrElse txtTPozzoCaldo_Riscaldamento.Value = 0

        If FrameTPozzoCaldoRISC.Visible Then
            ' For an air pump with a water sink (TipoPozzoCaldo 0), an empty value is filled from
            ' the storage tank's Teta_s, or 0 without one. Any other sink type disables the box
            ' and shows the computed text. For other fluids, an empty value becomes 20, the lowest
            ' value controlliCampi accepts.
            If CtrPompaDiCalore1.Fluido = clPompaDiCalore.E_FluidoPompa.x_aria Then
                If CtrPompaDiCalore1.TipoPozzoCaldo = 0 Then '------ acqua
                    txtTPozzoCaldo_Riscaldamento.Enabled = True
                    If IsEmpty Then

                        If (CtrPompaDiCalore1.istanzaGeneratore.boolHoAccumulo_2013) Then
                            txtTPozzoCaldo_Riscaldamento.Value = Edificio.Accumuli.Find(CtrPompaDiCalore1.istanzaGeneratore.GUID_ACCUMULO_2013).Teta_s
                        Else
                            txtTPozzoCaldo_Riscaldamento.Value = 0
                        End If
                    End If
                Else
                    txtTPozzoCaldo_Riscaldamento.Enabled = False
                    txtTPozzoCaldo_Riscaldamento.Text = My.Resources.calcolato
                End If
            Else
                txtTPozzoCaldo_Riscaldamento.Enabled = True
                If IsEmpty Then
                    txtTPozzoCaldo_Riscaldamento.Value = 20
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads the whole generator archive and keeps only heat pumps whose PompaCalore_Tipo equals
    ''' the current instance's TipoPompa. Items are ListViewItem objects with the brand as text and
    ''' the record Id in Tag. DisplayMember "Text" makes the combo show the brand. The list is
    ''' cleared first, so repeated calls replace it.
    ''' </summary>
    Private Sub Archivio_EsponiPompe(cmb As System.Windows.Forms.ComboBox)
        'Cancello ogni traccia di errore.
        On Error Resume Next
        Dim generatori As clCollezioneGeneratori
        Dim item_To_Add As List(Of ListViewItem)
        Dim lstItem As ListViewItem

        cmb.BeginUpdate()
        cmb.Items.Clear()
        generatori = New clCollezioneGeneratori
        generatori.retrieveFromDBFast(Strumenti.Programma.Nome_db, "", clCollezioneGeneratori.E_SORT.NessunOrdinamento, False)

        item_To_Add = New System.Collections.Generic.List(Of System.Windows.Forms.ListViewItem)

        For Each t As Generatore In generatori

            If t.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE Then
                If CtrPompaDiCalore1.istanzaGeneratore.TipoPompa = t.PompaCalore_Tipo Then
                    lstItem = New ListViewItem(t.Marca)
                    lstItem.Tag = t.Id
                    item_To_Add.Add(lstItem)
                End If
            End If
        Next
        cmb.Items.AddRange(item_To_Add.ToArray)
        cmb.DisplayMember = "Text"
        cmb.EndUpdate()
    End Sub

    Private Sub Archivio_TrasferisciSelezioneUtente()

        'Cancello ogni traccia di errore.
        On Error Resume Next

        Dim idRecordScelto As Integer

        ' Nothing happens when no item is selected or the Id in Tag is not positive.
        If ComboBox1.SelectedItem Is Nothing Then Return

        idRecordScelto = CType(CType(ComboBox1.SelectedItem, ListViewItem).Tag, Integer)
        If idRecordScelto > 0 Then

            Dim strDB As String
            strDB = Strumenti.Programma.Nome_db

            Dim generatore As New Generatore
            generatore.RetrieveFromId(strDB, idRecordScelto)

            ' Records without a PompaCalore XML are ignored. Otherwise the instance is rebuilt
            ' from that XML, and then its category, owning GUID and service are restored. The
            ' archive record must not move the generator to another plant or service.
            If generatore.PompaCalore <> "" Then
                Dim nuovoNome As String = CtrPompaDiCalore1.istanzaGeneratore.NomeGeneratore
                Dim categoria As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE = CtrPompaDiCalore1.istanzaGeneratore.categoria

                Dim IDAppartenenza As String = CtrPompaDiCalore1.istanzaGeneratore.GUID_appartenenza
                Dim IDAppartenenza_Rev As String = CtrPompaDiCalore1.istanzaGeneratoreRev.GUID_appartenenza
                Dim Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = CtrPompaDiCalore1.istanzaGeneratore.Servizio


                CtrPompaDiCalore1.istanzaGeneratore.FromXMLNew(generatore.PompaCalore)
                CtrPompaDiCalore1.istanzaGeneratore.categoria = categoria
                CtrPompaDiCalore1.istanzaGeneratore.GUID_appartenenza = IDAppartenenza

                CtrPompaDiCalore1.istanzaGeneratore.Servizio = Servizio

                CtrPompaDiCalore1.istanzaGeneratore.Marca = generatore.Marca
                CtrPompaDiCalore1.istanzaGeneratore.Modello = generatore.Nome
                CtrPompaDiCalore1.istanzaGeneratore.Descrizione = generatore.Descrizione
                ' The reversible instance is rebuilt from the same XML and keeps its own owning
                ' GUID. Its service is always forced to cooling (C).
                If Not IsNothing(CtrPompaDiCalore1.istanzaGeneratoreRev) Then
                    CtrPompaDiCalore1.istanzaGeneratoreRev.FromXMLNew(generatore.PompaCalore)
                    CtrPompaDiCalore1.istanzaGeneratoreRev.categoria = categoria
                    CtrPompaDiCalore1.istanzaGeneratoreRev.GUID_appartenenza = IDAppartenenza_Rev
                    CtrPompaDiCalore1.istanzaGeneratoreRev.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

                    CtrPompaDiCalore1.istanzaGeneratoreRev.Marca = generatore.Marca
                    CtrPompaDiCalore1.istanzaGeneratoreRev.Modello = generatore.Nome
                    CtrPompaDiCalore1.istanzaGeneratoreRev.Descrizione = generatore.Descrizione
                End If
                ' Mostra and CambiaTipoPompa run after both instances have been replaced, so the
                ' control shows the archive data.
                CtrPompaDiCalore1.Mostra()
                CtrPompaDiCalore1.CambiaTipoPompa()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Every selection change copies the chosen archive record into the generator. Selections made
    ''' in code that change the index also trigger the copy.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        Archivio_TrasferisciSelezioneUtente()

    End Sub

    Private Sub txtTMandataRitornoProgetto_TextChanged(sender As Object, e As EventArgs) Handles txtTMandataProgetto.TextChanged, txtTRitornoProgetto.TextChanged

        'Cancello ogni traccia di errore.
        On Error Resume Next

        ' A blank mandata or ritorno sets the mean to 0. Otherwise the mean is rounded to one
        ' decimal: 45 and 36 give 40.5.
        If String.IsNullOrEmpty(txtTMandataProgetto.Text) OrElse String.IsNullOrEmpty(txtTRitornoProgetto.Text) Then
            txtTMediaProva.Value = 0
        Else
            txtTMediaProva.Value = Format((txtTMandataProgetto.Value + txtTRitornoProgetto.Value) / 2, "0.0")

        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        'Cancello ogni traccia di errore.
        On Error Resume Next
        ' Finds the central plant that owns the generator among the active ones and passes it to
        ' the archive form as context.
        Dim cc As cl_CentraleTermica = ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(CtrPompaDiCalore1.istanzaGeneratore.GUID_appartenenza)

        Using formArchivio As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE, , True, False, cc, False)

                formArchivio.StoSelezionandoGeneratore = True
                ' Only reversible pumps are offered when a reversible instance exists. Hot water
                ' is required when the owning plant serves W.
                formArchivio.SoloReversibili = Not IsNothing(CtrPompaDiCalore1.istanzaGeneratoreRev)
                Dim _c As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(CtrPompaDiCalore1.istanzaGeneratore.GUID_appartenenza)
                formArchivio.RichiediACS = _c.Serve_W
                formArchivio.ShowDialog()

                ' A nonzero idSelezione means a pick was made. The combo is rebuilt, and the
                ' matching Id is searched for in the Tags.
                If formArchivio.idSelezione Then
                    '' aggiorno le liste dei generatori per l'inserimento nel combobox
                    Archivio_EsponiPompe(Me.ComboBox1)

                    '' cerco il generatore appena inserito
                    For i As Integer = 0 To Me.ComboBox1.Items.Count - 1
                        If CType(Me.ComboBox1.Items(i), ListViewItem).Tag = formArchivio.idSelezione Then
                            ''verificato che il generatore ci sta proseguo
                            Me.ComboBox1.SelectedIndex = i
                            Archivio_TrasferisciSelezioneUtente()
                            Return
                        End If
                    Next

                    ' Reached when the chosen record is not in the refreshed list, for example
                    ' because its PompaCalore_Tipo differs from the current TipoPompa.
                    MsgBox(My.Resources.Il_generatore_che_hai_selezion, vbInformation, My.Resources.Attenzione)

                End If

            End Using

    End Sub

    Private Sub btnAiuto_Click(sender As Object, e As EventArgs) Handles btnAiuto.Click
        'Cancello ogni traccia di errore.
        On Error Resume Next

        'Visualizzo il PDF di supporto.

        Dim filePDF As String = IO.Path.Combine(Strumenti.Programma.Folder_Tutorials, "Generatore_pompa_calore.pdf")

        ' The PDF opens with the shell's default handler for the file. If the file is missing, the
        ' message includes its name.
        If IO.File.Exists(filePDF) Then

            Process.Start(filePDF)

        Else

            MsgBox(My.Resources.Attenzione_il_documento & IO.Path.GetFileName(filePDF) & My.Resources._non_esiste_Puoi_scaricarlo_da, vbInformation, My.Resources.Attenzione)

        End If
    End Sub

    ''' <summary>
    ''' Re-evaluates the treated-air panel for the newly chosen source. The panel still shows only
    ''' for heating service with outside air.
    ''' </summary>
    Private Sub CtrPompaDiCalore1_cmbSorgenteFredda_Cambiato(index As clPompaDiCalore.E_FonteEnergia)
        Visibilita_PanelPortataAriaTrattata(index)
    End Sub

    Private Sub chkTEsternaFissa_CheckedChanged(sender As Object, e As EventArgs) Handles chkTEsternaFissa.CheckedChanged
        'Cancello ogni traccia di errore.
        On Error Resume Next
        ' External temperature input is enabled only while the fixed-temperature option is
        ' checked.
        txtTest.Enabled = chkTEsternaFissa.Checked
    End Sub
    ''' <summary>
    ''' A storage change re-runs only the heating hot-sink defaults. These overwrite the value only
    ''' when it is empty or zero.
    ''' </summary>
    Private Sub cambiatoAccumulo() Handles CtrPompaDiCalore1.Accumulo_Cambiato
        SettaTPozzoCaldo_RISC()
    End Sub
End Class
