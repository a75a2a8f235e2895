''' <summary>
''' Dialog that lets the user choose which sections of a calculated building-envelope report to
''' export, then passes those choices to clXLS_Involucro and calls its Stampa method. The
''' constructor stores the building, the calculated envelope and the temp folder. It enables the
''' unheated-zone (ZNR) and solar-greenhouse (SERRE) checkboxes only when the envelope contains
''' zones of that kind. Aggiorna_UmDeum keeps the humidification/dehumidification checkbox in step
''' with cmbServizio. The select, deselect and OK handlers all work on the checkboxes that sit
''' directly in Pannello_2013.
''' </summary>
Public Class frmStampa_Involucro

    ''' <summary>
    ''' Read by the constructor loop and by Aggiorna_UmDeum, and passed to the export object, so it
    ''' must be set before either of those runs.
    ''' </summary>
    Private involucroCalcolato As clInvolucro
    Dim folderTemp As String = ""
    Dim Edificio As Archivi.Edificio.Edificio

    Public Sub New(ByVal _involucroCalcolato As clInvolucro, _Edificio As Archivi.Edificio.Edificio, folder As String)
        ' If any setup step raises an error, execution moves on to the next line, so the rest of
        ' the form setup still runs.
        On Error Resume Next
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Edificio = _Edificio
        folderTemp = folder
        ' Assigned before the combo index is set below, because that change can raise
        ' SelectedIndexChanged, whose handler calls Aggiorna_UmDeum and reads this field.
        involucroCalcolato = _involucroCalcolato

        '-------------------------------

        cmbServizio.SelectedIndex = 0

        ' Zones of any other type set neither flag. An empty collection leaves both False, which
        ' disables every ZNR and SERRE checkbox below.
        Dim boolInvolucro_ZNR_Presenti As Boolean = False
        Dim boolInvolucro_ZNR_SerreSolari_Presenti As Boolean = False

        For Each ZoneCONF As Archivi.Edificio.clZonaConfinante In involucroCalcolato.ZoneNON_e_SerreSolari_INV
            Select Case ZoneCONF.TipoZNRindex
                Case Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
                    boolInvolucro_ZNR_Presenti = True
                Case Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.SERRA_SOLARE
                    boolInvolucro_ZNR_SerreSolari_Presenti = True
            End Select
        Next

        ' Raises the panel above any controls that overlap it.
        Pannello_2013.BringToFront()
        chkTrasmissione_ZNR_2013.Enabled = boolInvolucro_ZNR_Presenti
        chkExtraflusso_ZNR_2013.Enabled = boolInvolucro_ZNR_Presenti
        chkOmbreggiamenti_ZNR_2013.Enabled = boolInvolucro_ZNR_Presenti
        chkApportiSolariOpache_ZNR_2013.Enabled = boolInvolucro_ZNR_Presenti
        chkApportiSolariSerramenti_ZNR_2013.Enabled = boolInvolucro_ZNR_Presenti
        chkSchermatureMobili_ZNR_2013.Enabled = boolInvolucro_ZNR_Presenti

        chkTrasmissione_SERRE_2013.Enabled = boolInvolucro_ZNR_SerreSolari_Presenti
        chkExtraflusso_SERRE_2013.Enabled = boolInvolucro_ZNR_SerreSolari_Presenti
        chkOmbreggiamenti_SERRE_2013.Enabled = boolInvolucro_ZNR_SerreSolari_Presenti
        chkApportiSolariOpache_SERRE_2013.Enabled = boolInvolucro_ZNR_SerreSolari_Presenti
        chkApportiSolariSerramenti_SERRE_2013.Enabled = boolInvolucro_ZNR_SerreSolari_Presenti
        chkSchermatureMobili_SERRE_2013.Enabled = boolInvolucro_ZNR_SerreSolari_Presenti

        ' Called explicitly because SelectedIndexChanged does not fire if the combo was already at
        ' index 0.
        Aggiorna_UmDeum()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error GoTo ErroreStampa

        ' Only checkboxes that are both enabled and checked count. For example, if the only
        ' checked box is a disabled ZNR box, the message is shown and nothing is exported.
        Dim bool_ALMENO_UNO As Boolean = False
        ' Only direct children of the panel are scanned, so a checkbox inside a nested container
        ' would not be counted here.
        For Each _ctrl As Control In Pannello_2013.Controls
            If TypeOf _ctrl Is DevComponents.DotNetBar.Controls.CheckBoxX Then
                With CType(_ctrl, DevComponents.DotNetBar.Controls.CheckBoxX)
                    If .Enabled Then
                        If .Checked Then
                            bool_ALMENO_UNO = True
                            Exit For
                        End If
                    End If
                End With
            End If
        Next

        If Not bool_ALMENO_UNO Then
            MsgBox(My.Resources.Non_hai_selezionato_alcun_elem, MsgBoxStyle.Information, "TERMOLOG")
            Exit Sub
        End If

        ' The last argument is True when the first service entry (index 0) is selected. This
        ' matches the "Umidificazione" label set in Aggiorna_UmDeum.
        Dim XLSItem As New clXLS_Involucro(Edificio, involucroCalcolato, folderTemp, cmbServizio.SelectedIndex = 0)

        If chkDatiClimatici_2013.Checked Then
            XLSItem.boolStampa_DATI_CLIMATICI = True
        End If
        If chkIrradiazione_2013.Checked Then
            XLSItem.boolStampa_IRRADIAZIONE = True
        End If


        If chkExtraflusso_ZR_2013.Checked Then
            XLSItem.boolStampa_EXTRAFLUSSO_ZR = True
        End If
        If chkOmbreggiamenti_ZR_2013.Checked Then
            XLSItem.boolStampa_OMBREGGIAMENTI_ZR = True
        End If
        If chkVentilazione_ZR_2013.Checked Then
            XLSItem.boolStampa_PORTATE_VENTILAZIONE_ZR = True
        End If
        If chkTrasmissione_ZR_2013.Checked Then
            XLSItem.boolStampa_TRASMISSIONE_ZR = True
        End If
        ' Only this flag also requires Enabled. Every other flag below is set from Checked alone.
        If chkUmDeum_ZR_2013.Checked AndAlso chkUmDeum_ZR_2013.Enabled Then
            XLSItem.boolStampa_UM_DEUM_ZR = True
        End If
        If chkCapacitaTermica_ZR_2013.Checked Then
            XLSItem.boolStampa_CAPACITA_TERMICA_ZR = True
        End If
        If chkCostanteTempo_ZR_2013.Checked Then
            XLSItem.boolStampa_COSTANTE_DI_TEMPO_ZR = True
        End If
        If chkApportiSolariOpache_ZR_2013.Checked Then
            XLSItem.boolStampa_APPORTI_SOLARI_OPACHE_ZR = True
        End If
        If chkApportiSolariSerramenti_ZR_2013.Checked Then
            XLSItem.boolStampa_APPORTI_SOLARI_SERRAMENTI_ZR = True
        End If
        If chkSchermatureMobili_ZR_2013.Checked Then
            XLSItem.boolStampa_SCHERMATURE_MOBILI_ZR = True
        End If


        If chkTrasmissione_ZNR_2013.Checked Then
            XLSItem.boolStampa_TRASMISSIONE_ZNR = True
        End If
        If chkExtraflusso_ZNR_2013.Checked Then
            XLSItem.boolStampa_EXTRAFLUSSO_ZNR = True
        End If

        If chkOmbreggiamenti_ZNR_2013.Checked Then
            XLSItem.boolStampa_OMBREGGIAMENTI_ZNR = True
        End If
        If chkApportiSolariOpache_ZNR_2013.Checked Then
            XLSItem.boolStampa_APPORTI_SOLARI_OPACHE_ZNR = True
        End If
        If chkApportiSolariSerramenti_ZNR_2013.Checked Then
            XLSItem.boolStampa_APPORTI_SOLARI_SERRAMENTI_ZNR = True
        End If

        If chkSchermatureMobili_ZNR_2013.Checked Then
            XLSItem.boolStampa_SCHERMATURE_MOBILI_ZNR = True
        End If

        If chkTrasmissione_SERRE_2013.Checked Then
            XLSItem.boolStampa_TRASMISSIONE_SERRE = True
        End If
        If chkExtraflusso_SERRE_2013.Checked Then
            XLSItem.boolStampa_EXTRAFLUSSO_SERRE = True
        End If
        If chkOmbreggiamenti_SERRE_2013.Checked Then
            XLSItem.boolStampa_OMBREGGIAMENTI_SERRE = True
        End If
        If chkApportiSolariOpache_SERRE_2013.Checked Then
            XLSItem.boolStampa_APPORTI_SOLARI_OPACHE_SERRE = True
        End If
        If chkApportiSolariSerramenti_SERRE_2013.Checked Then
            XLSItem.boolStampa_APPORTI_SOLARI_SERRAMENTI_SERRE = True
        End If
        If chkSchermatureMobili_SERRE_2013.Checked Then
            XLSItem.boolStampa_SCHERMATURE_MOBILI_SERRE = True
        End If

        If chkContributiTermici_2013.Checked Then
            XLSItem.boolStampa_CONTRIBUTI_TERMICI = True
        End If
        If chkDurata_2013.Checked Then
            XLSItem.boolStampa_DURATA = True
        End If

        ' Runs the export with the flags set above. Each flag not set keeps whatever value the
        ' export object starts with.
        XLSItem.Stampa()

        XLSItem = Nothing
        Exit Sub

' Errors from building the export object or from Stampa end up here. They are shown to the user
' and not rethrown.
ErroreStampa:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "TERMOLOG")

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub LinkLabelSeleziona_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelSeleziona.LinkClicked
        On Error Resume Next
        ' Only enabled boxes are ticked, so sections with no matching zones stay unselected.
        For Each _ctrl As Control In Pannello_2013.Controls
            If TypeOf _ctrl Is DevComponents.DotNetBar.Controls.CheckBoxX Then
                With CType(_ctrl, DevComponents.DotNetBar.Controls.CheckBoxX)
                    If .Enabled Then
                        .Checked = True
                    End If
                End With
            End If
        Next
    End Sub

    Private Sub LinkLabelDeseleziona_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelDeseleziona.LinkClicked
        On Error Resume Next
        ' Unlike select-all, this clears disabled boxes too, so a box that was checked before
        ' being disabled is also cleared.
        For Each _ctrl As Control In Pannello_2013.Controls
            If TypeOf _ctrl Is DevComponents.DotNetBar.Controls.CheckBoxX Then
                With CType(_ctrl, DevComponents.DotNetBar.Controls.CheckBoxX)
                    .Checked = False
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the text and enabled state of the humidity checkbox from the selected service. The box
    ''' is enabled only if at least one heated zone has the matching feature. For example, with
    ''' index 1 and zones that have only humidification, the box reads "Deumidificazione" and stays
    ''' disabled.
    ''' </summary>
    Private Sub Aggiorna_UmDeum()

        On Error Resume Next
        If cmbServizio.SelectedIndex = 0 Then
            chkUmDeum_ZR_2013.Text = "Umidificazione"
        Else
            chkUmDeum_ZR_2013.Text = "Deumidificazione"
        End If

        ' Starts disabled so that an empty zone list, or a list with no matching zone, leaves the
        ' box off. The loop stops at the first match.
        chkUmDeum_ZR_2013.Enabled = False
        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In involucroCalcolato.ZoneRiscaldate_INV
            If cmbServizio.SelectedIndex = 0 Then
                If ZR.boolUmidificazione_Presente Then
                    chkUmDeum_ZR_2013.Enabled = True
                    Exit For
                End If
            Else
                If ZR.boolDeumidificazione_Presente Then
                    chkUmDeum_ZR_2013.Enabled = True
                    Exit For
                End If
            End If
        Next
    End Sub

    Private Sub LinkLabel_OpzioniStampa_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel_OpzioniStampa.LinkClicked
        On Error Resume Next
        ' Opens the general settings form on its print tab as a modal dialog and disposes it once
        ' the dialog is closed.
        Dim frmItem As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Stampa)
        frmItem.ShowDialog()
        frmItem.Dispose()
        frmItem = Nothing

    End Sub

    Private Sub cmbServizio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbServizio.SelectedIndexChanged
        ' Re-evaluates the humidity checkbox every time the service changes, since its text and
        ' availability depend on the selected index.
        Aggiorna_UmDeum()
    End Sub

End Class
