' Provides a WinForms control for editing a storage record, either an accumulator or an inertial
' tank. The constructor prepares the numeric fields and the location combo, and registers three
' panels with a change listener. New_Load runs before the record is shown: it reads the building,
' temp folder and project from global state, fills the service and system combos, and either
' builds a new record linked to the caller's central plant or keeps the one already assigned. Both
' routines suspend the listener while they write to controls and reactivate it afterwards.
' Modificato combines the listener's change detection with the control's own flag.
Imports RensaTra.Controlli

Partial Public Class ctrIMPIANTO_AccumuloRisc
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Stays empty until New_Load copies the global temp folder into it.
    ''' </summary>
    Dim FolderTemp As String = ""


    ' variabile pubblica temporanea accumulo creata dal form chiamante
    ' per registrare le eventuali variazioni

    Friend WithEvents pAccumuloTemp As Archivi.cl_Accumulo = Nothing

    ''' <summary>
    ''' Before the listener is created (it is only built when not in design mode), this reports
    ''' False; otherwise a change in any registered panel or the internal flag makes it True.
    ''' </summary>
    Public ReadOnly Property Modificato() As Boolean
        Get
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged OrElse Me.pModificato
        End Get
    End Property







    ''' <summary>
    '''Richiamata dal form chiamante solo in inserimento, per versioni precedenti al 2012, se siamo in edificio residenziale con piano casa ed il momento è quello del calcolo del risparmio
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Semplice()
        ' Hides the service label and combo and the three system selectors; the panel then sizes
        ' itself and can no longer be collapsed from its title or button, so what remains always
        ' stays visible.
        Label5.Visible = False
        Label6.Visible = False
        Label7.Visible = False
        Label9.Visible = False
        cmb2014_Servizio.Visible = False
        cmb2014_SIC.Visible = False
        cmb2014_SIH.Visible = False
        cmb2014_SIW.Visible = False
        '
        ExpandablePanel_Servizio_SistemaImpiantistico_2013.AutoSize = True
        ExpandablePanel_Servizio_SistemaImpiantistico_2013.ExpandOnTitleClick = False
        ExpandablePanel_Servizio_SistemaImpiantistico_2013.ExpandButtonVisible = False
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        BackColor = Color.White


        ' nel designer width = 492
        LookupBollitori1.AutoSize = False
        ' AutoSize is turned off first; otherwise automatic sizing would override this fixed
        ' width.
        LookupBollitori1.Width = 530

        ' The listener exists only when this branch runs, so Modificato and New_Load both depend
        ' on it.
        If Not DesignMode Then
            dataListener = New DataChangeListener
            dataListener.RegistraControllo(ExpandablePanel_Servizio_SistemaImpiantistico_2013)
            dataListener.RegistraControllo(ExpandablePanel_SistemaAccumulo)
            dataListener.RegistraControllo(ExpandablePanel_Ubicazione_Altro)

            ' Suspended so that the setup below, including the default selection of the location
            ' combo, is not recorded as a user edit; it is reactivated once setup ends.
            dataListener.SospendiListener()

            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanel_Servizio_SistemaImpiantistico_2013, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanel_SistemaAccumulo, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanel_Ubicazione_Altro, True, False, True)

            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtVbu, 100000, 0, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtKboll.TextBox, 10, 2, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTeta_s, 100, 1, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtTeta_s2, 100, 1, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtFi, 100, TERMOLOG.Strumenti.Formattazione.DecimaliL, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtH, 5, TERMOLOG.Strumenti.Formattazione.DecimaliL, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtSs, 1000, TERMOLOG.Strumenti.Formattazione.DecimaliArea, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtds, 100, TERMOLOG.Strumenti.Formattazione.DecimaliSpessori, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtLambda_s, 1, 3, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtVolumeAccumulo, 100000, 1, 0)
            RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtmgm, 100000, 4, 0)
            '
            '
            cmbUbicazioneAccumulo.Items.Clear()
            ' The four locations are added in this fixed order, so each combo index corresponds to
            ' this sequence and index 0 (climate-controlled space) is the default.
            cmbUbicazioneAccumulo.Items.Add(TERMOLOG.Archivi.cl_Accumulo.DaEnumAString_Ubicazione_2013(TERMOLOG.Archivi.cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato))
            cmbUbicazioneAccumulo.Items.Add(TERMOLOG.Archivi.cl_Accumulo.DaEnumAString_Ubicazione_2013(TERMOLOG.Archivi.cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato))
            cmbUbicazioneAccumulo.Items.Add(TERMOLOG.Archivi.cl_Accumulo.DaEnumAString_Ubicazione_2013(TERMOLOG.Archivi.cl_Accumulo.E_UBICAZIONE.Esterno))
            cmbUbicazioneAccumulo.Items.Add(TERMOLOG.Archivi.cl_Accumulo.DaEnumAString_Ubicazione_2013(TERMOLOG.Archivi.cl_Accumulo.E_UBICAZIONE.Centrale_Termica))
            '
            cmbUbicazioneAccumulo.SelectedIndex = 0

            dataListener.AttivaListener()

        End If


    End Sub

    ''' <summary>
    ''' Quando si sceglie di inserire un nuovo elemento
    ''' </summary>
    ''' <param name="tipo">accumulo o serbatoio inerziale</param>
    ''' <remarks></remarks>
    Public Sub New_Load(ByVal tipo As Archivi.cl_Accumulo.E_TIPO)
        ' A runtime error in any statement is skipped and execution carries on with the next one.
        ' For example, if the central plant is not found, the lines that read from it leave their
        ' fields unset instead of stopping the load.
        On Error Resume Next
        ' Loading writes to many controls, so listening pauses until the record is fully shown.
        dataListener.SospendiListener()

        Edificio = Archivi.ClGlobal.edificio
        FolderTemp = Archivi.ClGlobal.folderTemp
        progettoCorrente = Archivi.ClGlobal.prog

        ' Only systems active in the "STATODIFATTO" state feed the three system combos.
        SistemiImpiantistici_H = Edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
        SistemiImpiantistici_W = Edificio.Get_SistemiImpiantistici_W_Attivi("STATODIFATTO")
        SistemiImpiantistici_C = Edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")


        'Zone di necessità utilizzate da ZoneTermiche

        CaricaComboZonaCompetenza()


        ExpandablePanel_SistemaAccumulo.Text = My.Resources.Sistema_di_accumulo

        '
        If cmb2014_Servizio.Items.Count = 0 Then
            ' The service list is filled only when it is empty, so calling New_Load again adds no
            ' duplicates; the order is H, W, HW, then C.
            cmb2014_Servizio.Items.Add(Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H))
            cmb2014_Servizio.Items.Add(Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W))
            cmb2014_Servizio.Items.Add(Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW))
            ' Cooling is offered only when the project does not mark the building as lacking a
            ' cooling plant.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then cmb2014_Servizio.Items.Add(Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C))

        End If

        ' Defaults to the first entry, the H service.
        cmb2014_Servizio.SelectedIndex = 0
        '

        cmb2014_SIH.Items.Clear()

        ' Each combo is cleared and then refilled in list order, so a combo index equals the index
        ' of the matching system in its list.
        For i As Integer = 0 To SistemiImpiantistici_H.Count - 1
            cmb2014_SIH.Items.Add(SistemiImpiantistici_H(i).Nome)
        Next

        cmb2014_SIW.Items.Clear()
        For i As Integer = 0 To SistemiImpiantistici_W.Count - 1
            cmb2014_SIW.Items.Add(SistemiImpiantistici_W(i).Nome)
        Next

        cmb2014_SIC.Items.Clear()
        For i As Integer = 0 To SistemiImpiantistici_C.Count - 1
            cmb2014_SIC.Items.Add(SistemiImpiantistici_C(i).Nome)
        Next

        ' Locked by default; it is unlocked below only when the storage type is NonDefinito.
        cmb2014_Servizio.Enabled = False

        '
        '
        If Accumulo Is Nothing Then
            ' No record was supplied by the caller, so a new one is created with a fresh name, the
            ' requested type and the caller's central plant GUID.
            NuovoInserimento_2013 = True
            Accumulo = New Archivi.cl_Accumulo

            Accumulo.Nome = Archivi.ClGlobal.edificio.Accumuli.GetNomeNuovo("")
            Accumulo.Tipo = tipo
            Accumulo.GUIDCentrale = Me.guidcentrale

            ' Finds the caller's central plant among the plants active in "STATODIFATTO"; both
            ' branches below read their service and system GUIDs from it.
            Dim central As Archivi.cl_CentraleTermica = Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive(Archivi.ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(Me.guidcentrale)

            ' An idgeneratore of -1 means no specific generator; otherwise the service comes from
            ' that generator instead of from the plant.
            If Me.idgeneratore <> -1 Then
                Dim generatore = central.generatori_XML(Me.idgeneratore)

                Accumulo.Servizio = generatore.Servizio
                cmb2014_Servizio.Enabled = False

                cmb2014_SIH.Enabled = False
                cmb2014_SIW.Enabled = False
                cmb2014_SIC.Enabled = False


                ' Only the system GUIDs that match the service are copied and the others are
                ' blanked. For example, HW copies the H and W GUIDs and empties the C one.
                Select Case generatore.Servizio
                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        Accumulo.GUID_SI_H = central.GUID_SI_H
                        Accumulo.GUID_SI_W = ""
                        Accumulo.GUID_SI_C = ""

                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        Accumulo.GUID_SI_H = ""
                        Accumulo.GUID_SI_W = central.GUID_SI_W
                        Accumulo.GUID_SI_C = ""

                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        Accumulo.GUID_SI_H = central.GUID_SI_H
                        Accumulo.GUID_SI_W = central.GUID_SI_W
                        Accumulo.GUID_SI_C = ""

                    Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        Accumulo.GUID_SI_H = ""
                        Accumulo.GUID_SI_W = ""
                        Accumulo.GUID_SI_C = central.GUID_SI_C
                End Select
            Else
                ' With a NonDefinito type the service is left to the user, so the combo is
                ' unlocked and no system GUIDs are assigned here.
                If tipo = Archivi.cl_Accumulo.E_TIPO.NonDefinito Then
                    'possibilità all'utente di scegliere quale servizio a cui è collegato - con lo stesso accumulo
                    cmb2014_Servizio.Enabled = True

                Else

                    ' Any other type takes its service and systems from the central plant as a
                    ' whole.
                    Accumulo.Servizio = central.Servizio
                    cmb2014_Servizio.Enabled = False

                    cmb2014_SIH.Enabled = False
                    cmb2014_SIW.Enabled = False
                    cmb2014_SIC.Enabled = False

                    Select Case central.Servizio
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            Accumulo.GUID_SI_H = central.GUID_SI_H
                            Accumulo.GUID_SI_W = ""
                            Accumulo.GUID_SI_C = ""

                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                            Accumulo.GUID_SI_H = ""
                            Accumulo.GUID_SI_W = central.GUID_SI_W
                            Accumulo.GUID_SI_C = ""

                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            Accumulo.GUID_SI_H = central.GUID_SI_H
                            Accumulo.GUID_SI_W = central.GUID_SI_W
                            Accumulo.GUID_SI_C = ""

                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                            Accumulo.GUID_SI_H = ""
                            Accumulo.GUID_SI_W = ""
                            Accumulo.GUID_SI_C = central.GUID_SI_C
                    End Select
                End If
            End If


            ' The solar thermal flag is copied from the caller only for new records; an existing
            ' record keeps its own value.
            Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013 = Me.UsatoDaPannelloSolareTermico

        Else

            ' An existing record keeps its stored service and GUIDs; only the enabled state of the
            ' combos is decided here.
            Me.NuovoInserimento_2013 = False

            If Accumulo.Tipo = Archivi.cl_Accumulo.E_TIPO.NonDefinito Then
                'possibilità all'utente di scegliere quale servizio a cui è collegato - con lo stesso accumulo
                cmb2014_Servizio.Enabled = True

            Else
                cmb2014_SIH.Enabled = False
                cmb2014_SIW.Enabled = False
                cmb2014_SIC.Enabled = False
            End If


        End If

        'VISUALIZZA IL CHECKBOX DEL BACKUP SOLO SE attivo il Boiler congiunto al sistema solare termico
        chkBackup.Visible = Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013

        ' Runs after the record is fixed, so the volume field reflects the final solar thermal
        ' setting.
        Visualizza_Vbu()

        'AUMENTO L'ALTEZZA DEL DEL PANEL UBICAZIONE SE VISUALIZZATO
        ExpandablePanel_Ubicazione_Altro.Height = IIf(Accumulo.boolUtilizzatoDaSistemaSolareTermico_2013, 150, 100)

        ' Runs while the listener is still suspended, so the values it writes to the controls are
        ' not counted as changes.
        Mostra()
        dataListener.AttivaListener()
        ' Clears the control's own modified flag once loading ends, so a freshly loaded record
        ' starts out unmodified.
        FlipModificato(False)
        Me.Refresh()

    End Sub



End Class
