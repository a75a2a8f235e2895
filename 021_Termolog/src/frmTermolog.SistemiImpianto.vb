' Handles the ribbon commands that create, edit, delete, configure and collapse the plant systems
' of the H, W and C services on the plant tabs. Each handler checks which page of
' TabControlImpianti is selected, passes the matching service value and the GUID from that tab's
' zone control to a shared routine or dialog, and then asks the same control to reload
' (Aggiorna_Per_modifiche_SI or Carica_Griglia). Creating a system also rebuilds the branches of
' every zone of progettoCorrente, reading each zone from the database and saving it back. The
' project, pEdificio and FolderTemp are shared by all the handlers. Most handlers use On Error
' Resume Next, so a failing step is skipped and the following steps still run.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.commonDbOperations
Imports TERMOLOG.Archivi.Edificio
Imports Syncfusion.Grid.Windows
Imports System.Drawing.Printing
Imports System.Math
Imports Servizi.PrintReport
Imports TERMOLOG.ArchiviUI
Imports System.Resources
Imports DevComponents.DotNetBar
Imports System.Data.DataTableExtensions
Imports System.Security
Imports Newtonsoft.Json

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Proprietà di Classe"

#End Region

#Region "Gestione degli impianti..."

#Region "GESTIONE SI H..."

    ''' <summary>
    ''' Select Case True runs only the first Case whose test is True, so only the selected tab's
    ''' system is deleted; if no plant tab is selected nothing happens. The GUID is the one the
    ''' tab's zone control reports as its current system.
    ''' </summary>
    Private Sub btnSI_Elimina_SI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI_Elimina_SI.Click
        On Error Resume Next
        Select Case True
            Case Me.TabControlImpianti.SelectedTab Is TabH : SI_Elimina(CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.GetGUIDSI, clDati.E_SINGOLO_SERVIZIO.H)
            Case Me.TabControlImpianti.SelectedTab Is TabW : SI_Elimina(CtrHOME_ACS1.CtrLeZone_Servizio_W1.GetGUIDSI, clDati.E_SINGOLO_SERVIZIO.W)
            Case Me.TabControlImpianti.SelectedTab Is TabC : SI_Elimina(CtrHOME_ImpiantoC1.CtrLeZone1.GetGUIDSI, clDati.E_SINGOLO_SERVIZIO.C)
        End Select
    End Sub

    ''' <summary>
    ''' This handler has no On Error Resume Next, so an exception raised by SI_EliminaTutti reaches
    ''' the caller instead of being skipped.
    ''' </summary>
    Private Sub btnSI_Elimina_TuttiSI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI_Elimina_TuttiSI.Click

        Select Case True
            Case Me.TabControlImpianti.SelectedTab Is TabH : SI_EliminaTutti(clDati.E_SINGOLO_SERVIZIO.H)
            Case Me.TabControlImpianti.SelectedTab Is TabW : SI_EliminaTutti(clDati.E_SINGOLO_SERVIZIO.W)
            Case Me.TabControlImpianti.SelectedTab Is TabC : SI_EliminaTutti(clDati.E_SINGOLO_SERVIZIO.C)
        End Select
    End Sub

    ''' <summary>
    ''' Same routing as the delete command: the selected tab picks both the zone control that
    ''' supplies the GUID and the service value passed to SI_Modifica.
    ''' </summary>
    Private Sub btnSI_Modifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI_Modifica.Click
        On Error Resume Next
        Select Case True
            Case Me.TabControlImpianti.SelectedTab Is TabH : SI_Modifica(CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.GetGUIDSI, clDati.E_SINGOLO_SERVIZIO.H)
            Case Me.TabControlImpianti.SelectedTab Is TabW : SI_Modifica(CtrHOME_ACS1.CtrLeZone_Servizio_W1.GetGUIDSI, clDati.E_SINGOLO_SERVIZIO.W)
            Case Me.TabControlImpianti.SelectedTab Is TabC : SI_Modifica(CtrHOME_ImpiantoC1.CtrLeZone1.GetGUIDSI, clDati.E_SINGOLO_SERVIZIO.C)
        End Select
    End Sub

    ''' <summary>
    ''' The new-system dialog is shown for the selected service. Only on OK are branches added to
    ''' every zone, before the grid is refreshed, so the reload already shows the saved branches.
    ''' </summary>
    Private Sub btnSI_Nuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI_Nuovo_SI.Click
        On Error Resume Next
        Select Case True
            Case Me.TabControlImpianti.SelectedTab Is TabH
                Using frmsiNew As New frmSI_Nuovo(pEdificio(), progettoCorrente, clDati.E_SINGOLO_SERVIZIO.H)
                    If frmsiNew.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.SI_AggiungiRamificazioniAlleZone_H(frmsiNew.SistemaImpiantistico.GUID, frmsiNew.chkAttivaSI.Checked)
                        Me.CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Aggiorna_Per_modifiche_SI(False, True)
                    End If
                End Using

            Case Me.TabControlImpianti.SelectedTab Is TabW
                Using frmsiNew As New frmSI_Nuovo(pEdificio(), progettoCorrente, clDati.E_SINGOLO_SERVIZIO.W)
                    If frmsiNew.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The W routine takes no activation flag, so the dialog's chkAttivaSI
                        ' value is not used for this service.
                        Me.SI_AggiungiRamificazioniAlleZone_W(frmsiNew.SistemaImpiantistico.GUID)
                        Me.CtrHOME_ACS1.CtrLeZone_Servizio_W1.Aggiorna_Per_modifiche_SI(False, True)
                    End If
                End Using

            Case Me.TabControlImpianti.SelectedTab Is TabC
                Using NewsiC As New frmSI_Nuovo(pEdificio(), progettoCorrente, clDati.E_SINGOLO_SERVIZIO.C)
                    If NewsiC.ShowDialog = Windows.Forms.DialogResult.OK Then
                        SI_AggiungiRamificazioniAlleZone_C(NewsiC.SistemaImpiantistico.GUID, NewsiC.chkAttivaSI.Checked)
                        CtrHOME_ImpiantoC1.CtrLeZone1.Aggiorna_Per_modifiche_SI(False, True)
                    End If
                End Using
        End Select
    End Sub

    ''' <summary>
    ''' Guided creation builds systems per zone, so it stops with a message when the project has no
    ''' zones (gb_numZone = 0).
    ''' </summary>
    Private Sub btnSI_Nuovo_SI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI_Nuovo_SICompleto.Click
        On Error Resume Next

        ' Stays False unless a dialog returns OK and reports that a system needing network
        ' sections was created. The reminder below depends on it.
        Dim hoFattoNuoviSIAnalitici As Boolean

        If progettoCorrente.IstanzaProprieta.gb_numZone = 0 Then
            MsgBox(My.Resources.La_creazione_assistita_dell_im, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Select Case True
            Case Me.TabControlImpianti.SelectedTab Is TabH
                ' frmSI_NuovoConGeneratore is built without a service argument. The three branches
                ' differ only in which zone control is refreshed afterwards.
                Using NewsiH As New frmSI_NuovoConGeneratore
                    If NewsiH.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Aggiorna_Per_modifiche_SI(False, True)
                        hoFattoNuoviSIAnalitici = NewsiH.hoNuovoSIAnalitico
                    End If
                End Using

            Case Me.TabControlImpianti.SelectedTab Is TabW
                Using NewsiW As New frmSI_NuovoConGeneratore
                    If NewsiW.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.CtrHOME_ACS1.CtrLeZone_Servizio_W1.Aggiorna_Per_modifiche_SI(False, True)
                        hoFattoNuoviSIAnalitici = NewsiW.hoNuovoSIAnalitico
                    End If
                End Using
            Case Me.TabControlImpianti.SelectedTab Is TabC
                Using NewsiC As New frmSI_NuovoConGeneratore
                    If NewsiC.ShowDialog = Windows.Forms.DialogResult.OK Then

                        CtrHOME_ImpiantoC1.CtrLeZone1.Aggiorna_Per_modifiche_SI(False, True)
                        hoFattoNuoviSIAnalitici = NewsiC.hoNuovoSIAnalitico
                    End If
                End Using
        End Select

        ' The reminder is shown once, after the dialog is disposed, whichever tab produced the
        ' flag.
        If hoFattoNuoviSIAnalitici Then MsgBox("Hai aggiunto uno o più circuiti che necessitano di tratti di rete. Ricordati di aggiungerli.", MsgBoxStyle.Information, My.Resources.Attenzione)
    End Sub

    ''' <summary>
    ''' Opens the options dialog with the temp folder for the selected service. The H refresh passes
    ''' True as the first argument of Aggiorna_Per_modifiche_SI, while the W and C refreshes pass
    ''' False.
    ''' </summary>
    Private Sub btnSI_Opzioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSI_Opzioni.Click
        On Error Resume Next
        Select Case True
            Case Me.TabControlImpianti.SelectedTab Is TabH
                Using frmSI_Opzione As New frmSI_Opzioni(pEdificio(), progettoCorrente, clDati.E_SINGOLO_SERVIZIO.H, Me.FolderTemp)
                    If frmSI_Opzione.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Aggiorna_Per_modifiche_SI(True, True)
                    End If
                End Using

            Case Me.TabControlImpianti.SelectedTab Is TabW
                Using frmSI_Opzione As New frmSI_Opzioni(pEdificio(), progettoCorrente, clDati.E_SINGOLO_SERVIZIO.W, Me.FolderTemp)
                    If frmSI_Opzione.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.CtrHOME_ACS1.CtrLeZone_Servizio_W1.Aggiorna_Per_modifiche_SI(False, True)
                    End If
                End Using

            Case Me.TabControlImpianti.SelectedTab Is TabC
                Using frmsi As New frmSI_Opzioni(pEdificio(), progettoCorrente, clDati.E_SINGOLO_SERVIZIO.C, Me.FolderTemp)
                    If frmsi.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.CtrHOME_ImpiantoC1.CtrLeZone1.Aggiorna_Per_modifiche_SI(False, True)
                    End If
                End Using
        End Select
    End Sub

    ''' <summary>
    ''' Checked means collapsed: the button then shows "Mostra" with the expand icon, and "Nascondi"
    ''' with the collapse icon otherwise. This button serves all three tabs. It stores the state in
    ''' the project flag of the selected service, so each tab keeps its own setting, and then
    ''' reloads that grid.
    ''' </summary>
    Private Sub btnClimaH_Comprimi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClimaH_Comprimi.CheckedChanged
        On Error Resume Next
        If btnClimaH_Comprimi.Checked Then
            btnClimaH_Comprimi.Text = "Mostra"
            btnClimaH_Comprimi.Image = My.Resources.espandi_16
        Else
            btnClimaH_Comprimi.Text = "Nascondi"
            btnClimaH_Comprimi.Image = My.Resources.comprimi_16
        End If
        Select Case True
            Case Me.TabControlImpianti.SelectedTab Is TabH
                progettoCorrente.SistemiH_Compressi = btnClimaH_Comprimi.Checked
                Me.CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Carica_Griglia(False)

            Case Me.TabControlImpianti.SelectedTab Is TabC
                progettoCorrente.SistemiC_Compressi = btnClimaH_Comprimi.Checked
                Me.CtrHOME_ImpiantoC1.CtrLeZone1.Carica_Griglia(False)

            Case Me.TabControlImpianti.SelectedTab Is TabW
                progettoCorrente.SistemiW_Compressi = btnClimaH_Comprimi.Checked
                Me.CtrHOME_ACS1.CtrLeZone_Servizio_W1.Carica_Griglia(False)

        End Select
    End Sub

    ''' <summary>
    ''' The W-only collapse button always writes SistemiW_Compressi and reloads the W grid, whatever
    ''' tab is selected.
    ''' </summary>
    Private Sub btnclimaW_Comprimi_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClimaW_Comprimi.CheckedChanged
        On Error Resume Next
        If btnClimaW_Comprimi.Checked Then
            btnClimaW_Comprimi.Image = My.Resources.espandi_16
            btnClimaW_Comprimi.Text = "Mostra"
        Else
            btnClimaW_Comprimi.Image = My.Resources.comprimi_16
            btnClimaW_Comprimi.Text = "Nascondi"
        End If
        progettoCorrente.SistemiW_Compressi = btnClimaW_Comprimi.Checked
        Me.CtrHOME_ACS1.CtrLeZone_Servizio_W1.Carica_Griglia(False)
    End Sub
#End Region

#Region "Manutenzione..."


    ''' <summary>
    ''' Adds the branches of a new H system to every zone in two passes over the 1-based zone list.
    ''' The first pass reinitialises and saves the branches. The second re-reads each zone, so it
    ''' sees those saved branches, attaches mechanical air flows, and writes the whole zone back.
    ''' </summary>
    Private Sub SI_AggiungiRamificazioniAlleZone_H(GUID_SI_H As String, Attiva As Boolean)
        On Error Resume Next

        Dim Zona As clZonaRiscaldata_11300, ID_Zona As Integer

        For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZone

            ID_Zona = progettoCorrente.IstanzaProprieta.gb_Zone(i).id

            ' Each zone is loaded into a fresh object from the database, so branches saved for
            ' earlier zones do not leak into this one.
            Zona = New clZonaRiscaldata_11300(progettoCorrente, FolderTemp)
            Zona.readFromDB(Nothing, ID_Zona, True, False)

            ' InizializzaRamificazioni also needs a W and a C system. The first system of each is
            ' passed, or an empty string when that service has none.
            Dim GUID_SI_W As String = ""
            If pEdificio.SistemiImpiantistici_W.Count > 0 Then
                GUID_SI_W = pEdificio.SistemiImpiantistici_W(0).GUID
            End If
            Dim GUID_SI_C As String = ""
            If pEdificio.SistemiImpiantistici_C.Count > 0 Then
                GUID_SI_C = pEdificio.SistemiImpiantistici_C(0).GUID
            End If
            Zona.InizializzaRamificazioni(pEdificio(), GUID_SI_H, GUID_SI_W, GUID_SI_C, True)

            For indiceRHC As Integer = 0 To Zona.Ramificazioni_H.Count - 1
                ' Only branches of the new system are changed. Their active flag takes the value
                ' chosen in the dialog.
                If Zona.Ramificazioni_H.Item(indiceRHC).GUID_SI = GUID_SI_H Then
                    Zona.Ramificazioni_H.Item(indiceRHC).boolAttiva_2013 = Attiva

                    ' For an Idronico system, both emission descriptions (the "maggiore4" and
                    ' "minore4" variants) default to radiators on an insulated outer wall.
                    ' Aeraulico and Diretto systems keep the values set by
                    ' InizializzaRamificazioni.
                    Select Case pEdificio.SistemiImpiantistici_H.Find(GUID_SI_H).Tipologia

                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                            Zona.Ramificazioni_H.Item(indiceRHC).enum_Descrizione_Maggiore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
                            Zona.Ramificazioni_H.Item(indiceRHC).enum_Descrizione_Minore4 = cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                    End Select
                End If

            Next
            '---pezza colossale qua ...
            Zona.Salva_Ramificazioni_2013()

            ' Drops the reference so the next zone starts from a newly read object.
            Zona = Nothing
        Next

        For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
            ID_Zona = progettoCorrente.IstanzaProprieta.gb_Zone(i).id
            Zona = New clZonaRiscaldata_11300(progettoCorrente, FolderTemp)
            Zona.readFromDB(Nothing, ID_Zona, True, False)


            ' Used as a set (key equals value) of air-flow GUIDs already assigned to any H branch
            ' in this zone. Example: if some branch already lists flow g1, a room whose direct
            ' flow is g1 is not added a second time.
            Dim DizionarioPortateAriaMeccanichInizializzato As New Dictionary(Of String, String)
            For Each Rch As cl_Ramificazione_H In Zona.Ramificazioni_H
                For Each GUIDportataArea As String In Rch.listaGUID_PortateAriaMeccaniche

                    If DizionarioPortateAriaMeccanichInizializzato.ContainsKey(GUIDportataArea) = False Then
                        DizionarioPortateAriaMeccanichInizializzato.Add(GUIDportataArea, GUIDportataArea)
                    End If

                Next

            Next

            ' Position of the new system's branch in Ramificazioni_H. If no branch carries its
            ' GUID, the flows go to the branch at index 0.
            Dim indiceRamificazione As Integer = 0  'se non trovi la ramificazione la mette alla prima....
            For r As Integer = 0 To Zona.Ramificazioni_H.Count - 1
                If Zona.Ramificazioni_H(r).GUID_SI = GUID_SI_H Then
                    indiceRamificazione = r
                    Exit For
                End If
            Next

            ' Only each room's ventilation entry for the Riscaldamento service is considered.
            ' Direct and indirect flows are checked separately, and a room can contribute both.
            For Each Locale As clLocale_11300 In Zona.collLocali
                Dim PortataVentilazione As clLocale_Ventilazione_Servizio = Locale.collVentilazione_Servizi.FindBy_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)

                'ho i 2 casi in cui ho porta
                If PortataVentilazione.boolHoPortataDiretta Then
                    'se la porata meccanica è di impianto misto devo aggiungerla sul rete giusto

                    If PortataVentilazione.PortataDiretta.PortataMeccanica.boolImpiantoMistoAriaAcqua = ClGlobal.edificio.SistemiImpiantistici_H.Find(GUID_SI_H).Aeraulico_bool_ImpiantoMistoAriaAcqua Then
                        ' A flow is attached only when its mechanical flow's mixed air-water flag
                        ' equals the new system's flag. For example, with the system flag True,
                        ' only flows marked mixed are added, each identified by the direct flow's
                        ' GUID.
                        If DizionarioPortateAriaMeccanichInizializzato.ContainsKey(PortataVentilazione.PortataDiretta.GUID) = False Then
                            'devo aggiungerlo
                            Zona.Ramificazioni_H.Item(indiceRamificazione).listaGUID_PortateAriaMeccaniche.Add(PortataVentilazione.PortataDiretta.GUID)
                        End If

                    End If
                End If
                If PortataVentilazione.boolHoPortateIndirette Then
                    'se la porata meccanica è di impianto misto devo aggiungerla sul rete giusto
                    For Each PI As clLocale_Ventilazione_PortataIndiretta In PortataVentilazione.collPortateIndirette
                        ' Indirect flows use the same flag test, but each is identified by its own
                        ' GUID (PI.GUID), not by the direct flow's GUID.
                        If PI.PortataMeccanica.boolImpiantoMistoAriaAcqua = ClGlobal.edificio.SistemiImpiantistici_H.Find(GUID_SI_H).Aeraulico_bool_ImpiantoMistoAriaAcqua Then
                            If DizionarioPortateAriaMeccanichInizializzato.ContainsKey(PI.GUID) = False Then
                                'devo aggiungerlo
                                Zona.Ramificazioni_H.Item(indiceRamificazione).listaGUID_PortateAriaMeccaniche.Add(PI.GUID)
                            End If

                        End If

                    Next
                End If
            Next

            ' The zone is written to the current report database in FolderTemp, after the first
            ' pass has already saved the branches.
            Zona.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp))
            Zona = Nothing
        Next
    End Sub

    ''' <summary>
    ''' W counterpart with a single pass: after reinitialising with the first H and C systems (or
    ''' empty strings), every branch of the new W system is saved as inactive. No air-flow pass
    ''' follows.
    ''' </summary>
    Private Sub SI_AggiungiRamificazioniAlleZone_W(GUID_SI_W As String)
        On Error Resume Next
        Dim Zona As clZonaRiscaldata_11300, ID_Zona As Integer

        For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZone

            ID_Zona = progettoCorrente.IstanzaProprieta.gb_Zone(i).id

            Zona = New clZonaRiscaldata_11300(progettoCorrente, FolderTemp)
            Zona.readFromDB(Nothing, ID_Zona, True, False)

            Dim GUID_SI_H As String = ""
            If pEdificio.SistemiImpiantistici_H.Count > 0 Then
                GUID_SI_H = pEdificio.SistemiImpiantistici_H(0).GUID
            End If
            Dim GUID_SI_C As String = ""
            If pEdificio.SistemiImpiantistici_C.Count > 0 Then
                GUID_SI_C = pEdificio.SistemiImpiantistici_C(0).GUID
            End If
            Zona.InizializzaRamificazioni(pEdificio(), GUID_SI_H, GUID_SI_W, GUID_SI_C, True)

            For indiceRHC As Integer = 0 To Zona.Ramificazioni_W.Count - 1
                If Zona.Ramificazioni_W.Item(indiceRHC).GUID_SI = GUID_SI_W Then
                    ' Set to False in every case, so W branches of a new system always start
                    ' inactive, unlike H branches, which follow the dialog's checkbox.
                    Zona.Ramificazioni_W.Item(indiceRHC).boolAttiva_2013 = False
                End If

            Next
            '---pezza colossale qua ...
            Zona.Salva_Ramificazioni_2013()

            Zona = Nothing

        Next
    End Sub

#End Region

#End Region

End Class
