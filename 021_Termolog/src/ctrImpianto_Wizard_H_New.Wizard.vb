' Drives a heating-generator wizard page with hydronic, direct and air panels. New_Load sets the
' controls from global project and building state, then scans every room of every zone for
' mechanical heating ventilation of the air-conditioning-system type to decide whether the
' ducted-air panel is offered, and then applies CaricaImpostazioni. Avanti and Indietro move
' pIndice between the panels, and WizardMostra shows the matching panel and sets the heading. Each
' ID list is read by the SelectedIndex of its combo box, so the two must stay in the same order.
Imports TERMOLOG.Archivi

Partial Public Class ctrImpianto_Wizard_H_New
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' For each distribution type (hydronic, direct, air), the ID and name of the chosen generator
    ''' default to zero and an empty string.
    ''' </summary>
    Dim ID_GenH_selezionato_idronico As Integer = 0
    Dim nome_GenH_selezionato_idronico As String = ""
    Dim lista_tipo_GENH_idronico As New List(Of Integer) '0:Niente / 1:Radiatore / 2:Pannello / 3:FanCoil
    Dim lista_servizio_GENH_idronico As New List(Of Integer)
    Dim ID_GenH_selezionato_diretto As Integer = 0
    Dim nome_GenH_selezionato_diretto As String = ""
    Dim lista_tipo_GENH_diretto As New List(Of Integer)
    Dim ID_GenH_selezionato_aeraulico As Integer = 0
    Dim nome_GenH_selezionato_aeraulico As String = ""
    Dim lista_tipo_GENH_aeraulico As New List(Of Integer)
    ''' <summary>
    ''' dammiIDIdro and dammiIDDir index these lists by the combo's SelectedIndex, so entry n must
    ''' be the generator shown at position n of its combo.
    ''' </summary>
    Dim lista_ID_genH_idronico As New List(Of Integer)
    Dim lista_ID_genH_aria As New List(Of Integer)
    Dim lista_ID_genH_diretto As New List(Of Integer)
    Private Enum TIPO_IDRONICO
        NIENTE
        RADIATORE
        PANNELLO
        FANCOIL
    End Enum
    Private Enum qualeGeneratore
        Qualsiasi
        PDC
        Biomassa
    End Enum
    Private Enum servizioBase
        H
        C
        HC
    End Enum

    Public guidRevIdro As New Dictionary(Of Integer, String)
    Public guidRevDir As New Dictionary(Of Integer, String)
    Public guidAltraCTIdro As New Dictionary(Of Integer, String)
    Public guidAltraCTDir As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' Gates whether the two "use for cooling" checkboxes can be enabled and whether their change
    ''' handlers rebuild the generator lists.
    ''' </summary>
    Public modalitàPDCRev As Boolean = True


    ''' <summary>
    ''' A Nothing or empty list is ignored, so the chooser keeps its current selection.
    ''' </summary>
    Public Sub SelectUI(ByVal listaUI As List(Of String))
        If listaUI Is Nothing OrElse listaUI.Count = 0 Then Return
        Me.CtrSI_ScegliUIIdro.SelectUI(listaUI)
    End Sub
    Public Sub SelectZone(ByVal listaZone As List(Of String))
        If listaZone Is Nothing OrElse listaZone.Count = 0 Then Return
        Me.CtrSI_ScegliUIIdro.SelectZone(listaZone)
    End Sub

    ''' <summary>
    ''' Defaults are assigned first and CaricaImpostazioni runs near the end, so saved settings
    ''' override them; the radiator fallback is applied last.
    ''' </summary>
    Public Sub New_Load(ByVal SkipControllo As Boolean)
        On Error Resume Next

        cmbDistribuzioneIdro.SelectedIndex = 0
        chkIdronico.Checked = Not SoloH
        ' The hydronic option starts checked unless SoloH is set.
        PanelRipartizione.Visible = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento

        AggiornaGeneratori(False)

        PanelHAria.Enabled = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013

        txtAnnoH.Text = Now.Year
        txtAnnoH.Visible = ClGlobal.prog.IsLombardia


        chkRipartisci.Enabled = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
        chkRipartisci.Checked = False

        txtMillesimi.Text = 1000

        chkUtilizzaXRaff1.Checked = False
        chkUtilizzaXRaff2.Checked = False

        On Error Resume Next


        ' The ducted-air panel starts disabled and is enabled only when some room's heating
        ' ventilation is mechanical and of the air-conditioning-system type; FoundCanalizzata also
        ' decides whether the panel is visible.
        PanelAriaCanalizzata.Enabled = False

        Dim FoundCanalizzata As Boolean
        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            '20221222 PATCH
            'attenzione agli enum usati nella funzione found... sono quelli del clsservizi_locale del CMA... non vengono applicati qui
            For z = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                ' Zones are indexed from 1 to gb_numZone, and each one is reloaded from the
                ' database by its id.
                Dim zona As New Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                zona.readFromDB(Nothing, CInt(ClGlobal.prog.IstanzaProprieta.gb_Zone(z).id), True, False)
                For Each loc As Archivi.Edificio.clLocale_11300 In zona.collLocali
                    With loc.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                        If .boolVentilazioneMeccanica Then
                            If .PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione =
                           Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                                'PORTATA AERAULICA CON SERVIZIO UMIDIFICATORE...
                                PanelAriaCanalizzata.Enabled = True
                                FoundCanalizzata = True
                            End If
                        End If
                    End With
                    With loc.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione)
                        If .boolVentilazioneMeccanica Then
                            If .PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione =
                            Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                            End If
                        End If
                    End With
                Next
            Next

        End If

        ' The air option is enabled and pre-checked exactly when a ducted-air room was found.
        chkAria.Enabled = PanelAriaCanalizzata.Enabled
        chkAria.Checked = PanelAriaCanalizzata.Enabled
        PanelAriaCanalizzata.Visible = FoundCanalizzata

        ' With pIndiceMax at 1, Avanti refuses to leave the hydronic page.
        pIndiceMax = 1
        CtrSI_ScegliUIIdro.noSI = True
        CtrSI_ScegliUIIdro.New_Load()
        CtrSI_ScegliUIIdro.Enabled = True
        ' The unit chooser, the independence checkbox and its label are shown only with more than
        ' one zone or unit; for example, one zone and one unit hides all three.
        CtrSI_ScegliUIIdro.Visible = (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1) Or
            (ClGlobal.edificio.UnitàImmobiliari.Count > 1)

        chkH_Indipendenti.Visible = (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1) Or
            (ClGlobal.edificio.UnitàImmobiliari.Count > 1)
        Label4.Visible = (ClGlobal.prog.IstanzaProprieta.gb_numZone > 1) Or
            (ClGlobal.edificio.UnitàImmobiliari.Count > 1)


        ' Both cooling checkboxes need the reversible mode, a building with a cooling plant, and
        ' ChiestoAncheRaff.
        chkUtilizzaXRaff1.Enabled = (modalitàPDCRev And Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013) And
            ChiestoAncheRaff

        chkUtilizzaXRaff2.Enabled = (modalitàPDCRev And Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013) And
            ChiestoAncheRaff

        CaricaImpostazioni()

        ' Unless SkipControllo is set, at least one terminal type ends up checked: when radiator,
        ' panel and fan-coil are all unchecked, radiator is checked.
        If SkipControllo = False Then
            If chkRAD_H.Checked = 0 AndAlso chkPAN_H.Checked = 0 AndAlso chkFAN_H.Checked = 0 Then
                chkRAD_H.Checked = 1
            End If
        End If

    End Sub

    Private Sub chkUtilizzaXRaff1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkUtilizzaXRaff1.CheckedChanged
        On Error Resume Next


        If modalitàPDCRev = True Then
            ' The combo text is saved before the list is rebuilt so the same generator is
            ' reselected by its text; an empty text is not restored.
            Dim TESTOOLD As String = cmbRisc_Idronico.Text
            AggiornaGeneratori_Idro()
            If TESTOOLD <> "" Then
                cmbRisc_Idronico.Text = TESTOOLD
            End If
        End If

    End Sub
    Private Sub chkUtilizzaXRaff2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkUtilizzaXRaff2.CheckedChanged
        On Error Resume Next

        If modalitàPDCRev = True Then
            AggiornaGeneratori_Aria_Dir()
            ' While the air/direct generator is used for cooling, chkCAM_H stays disabled.
            chkCAM_H.Enabled = Not chkUtilizzaXRaff2.Checked
        End If

    End Sub

    Public Function dammiIDIdro() As Integer
        On Error Resume Next

        ' With no selection the index is -1, the lookup raises an error that is skipped, and the
        ' function returns 0.
        dammiIDIdro = lista_ID_genH_idronico.Item(cmbRisc_Idronico.SelectedIndex)

    End Function

    Public Function dammiIDDir() As Integer
        On Error Resume Next

        dammiIDDir = lista_ID_genH_diretto.Item(cmbRisc_Diretto.SelectedIndex)

    End Function

    ''' <summary>
    ''' Panels are refreshed for the index as it stands on entry. From page 0 it either refuses
    ''' (pIndiceMax 1) or jumps to page 2, skipping the direct page; every other index returns
    ''' False.
    ''' </summary>
    Public Function Avanti() As Boolean
        WizardMostra()

        Select Case pIndice
            Case 0
                If pIndiceMax = 1 Then
                    'SEI NELLO STORDO DI TUTTE LE UI
                    Return False

                Else
                    pIndice = 2
                    Return True
                End If
            Case 1
                'NON VISIBILE
                Return False

            Case 2

        End Select
    End Function


    ''' <summary>
    ''' From page 2 it returns to page 0 when pIndiceMax is 2, returning False; otherwise it returns
    ''' True and keeps the index. Other pages return False, and the panels are then refreshed.
    ''' </summary>
    Public Function Indietro() As Boolean
        Select Case pIndice
            Case 0

            Case 1
            Case 2
                If pIndiceMax = 2 Then
                    pIndice = 0
                Else
                    Indietro = True

                End If
        End Select

        WizardMostra()
    End Function


    ''' <summary>
    ''' Hides all three panels, then shows the one for pIndice 0, 1 or 2; any other value leaves all
    ''' of them hidden.
    ''' </summary>
    Private Sub WizardMostra()

        PanelHIdronico.Visible = False
        PanelHDiretto.Visible = False
        PanelHAria.Visible = False

        Select Case pIndice
            Case 0
                PanelHIdronico.Visible = True
            Case 1
                PanelHDiretto.Visible = True
            Case 2
                PanelHAria.Visible = True
        End Select


        ' The heading changes only when air is checked; for example, page 0 with hydronic checked
        ' appends " - terminale idronico", and pages 1 and 2 append " - terminale aria". Otherwise
        ' Label9 keeps its previous text.
        If chkAria.Checked = True Then
            Label9.Text = My.Resources.Riscaldamento & " ad aria canalizzata"
            If pIndice = 0 Then
                If chkIdronico.Checked Then
                    Label9.Text &= " - terminale idronico"
                End If
            Else
                Label9.Text &= " - terminale aria"
            End If
        End If
    End Sub


End Class
