' Copies distribution data from the current impianto system to the zones and systems picked in
' frmSI_CopiaSuUI, relays the context-menu commands to the host as events, and turns GoToElement
' keys into tree node names. Each copy handler first saves pending edits through Modificato and
' RegistraModifiche. It then reads the source from the system returned by GetGUIDSI and shows the
' dialog. After OK it walks listaZone, a list of zone id and system GUID list pairs, and writes
' either onto each destination system's distribution object or onto zone branches. Those branches
' are loaded with Recupera_Ramificazioni_2013, found with GetRam_di_SI_C_corrente and stored with
' Salva_Ramificazioni_2013. When any zone was chosen, the grid is rebuilt with
' Carica_Griglia(False).
Imports System.Windows.Forms
Imports DevComponents.AdvTree
Imports TERMOLOG.ArchiviUI.clImageIndex
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi


Partial Public Class ctrLeZone_Servizio_C
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Every member has an explicit value from 0 to 3, so the numbers stay fixed even if members
    ''' are reordered.
    ''' </summary>
    Private Enum e_IMAGEINDEX_trv_DatiGeneraliClimatici
        ZONA	= 0
        SUBALTERNO	= 1
        ZONA_NON	= 2
        GRUPPO		= 3
    End Enum
    ''' <summary>
    ''' Only E_ZONA is given a value (0); the others count on from it, 1 to 16 in declaration order,
    ''' so inserting a member shifts every value after it.
    ''' </summary>
    Public Enum E_COSA_STO_FACENDO
        E_ZONA = 0
        E_IMPIANTO ' 15.01.2020
        E_UNITA_IMMOBILIARE ' 15.01.2020
        E_ZONANON
        E_EDIFICIO_IMPIANTO ' dicembre 2021 TERMO DUE
        E_EMISSIONE_SECONDARIO
        E_REGOLAZIONE_SECONDARIO
        E_DISTRIBUZIONE_SECONDARIO_IDRONICA
        E_DISTRIBUZIONE_TERZIARIO_IDRONICA
        E_DISTRIBUZIONE_SI_C_IDRONICA '20 02 24 per collettori ENEA
        E_DISTRIBUZIONE_SECONDARIO_AERAULICA
        E_DISTRIBUZIONE_SI_C_AERAULICA '14 01 2022 per collettori aeraulici
        E_OPZIONI_GENERALI
        E_PANNELLI
        E_DISTRIBUZIONE_PRIMARIO  ' factor3 di ENEA
        E_DISTRIBUZIONE_ACS_PRIMARIO  ' factor3 di ENEA
        E_SISTEMAIMPIANTISTICO
    End Enum

    ''' <summary>
    ''' Every member is numbered explicitly from 0 to 8, so adding a member does not move the
    ''' existing values.
    ''' </summary>
    Public Enum E_COSA_HO_SELEZIONATO
        ' ZR
        EI = 0
        UI = 1
        collZR = 2 ' Collegamento di ZR al precedente
        singolaZR = 3
        ' ZNR
        singolaZNR = 4
        ' Servizio_Secondario Collegamento di ZR
        DIS_SI_C_IDRO = 5
        DIS_SI_C_ARIA = 6
        'Servizio_Secondario Opzioni di calcolo
        Altro = 7
        SI = 8
    End Enum

    ''' <summary>
    ''' Delegate signatures for the control's events; the menu handlers below raise the
    ''' sender/EventArgs ones with Me and a new EventArgs.
    ''' </summary>
    Public Delegate Sub AnnullaEventHandler()
    Public Delegate Sub RegistraEventHandler()
    Public Delegate Sub Selezionata_CambiataEventHandler()
    Public Delegate Sub NuovoSIEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub NuovoSITuttoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ModificaSIEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub EliminaSIEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OpzioniCalcoloSIEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' For GoToElement the sender is not the control: ctrCollSI_GoToElement passes the target key
    ''' string, such as "C|3", as sender.
    ''' </summary>
    Public Delegate Sub GoToElementEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub CtrIMPIANTO_Distribuzione_C_Acqua1_Copia_Distribuzione(sender As Object, e As System.EventArgs) Handles CtrIMPIANTO_Distribuzione_C_Acqua1.Copia_Aux, _
                                                                                                                      CtrIMPIANTO_Distribuzione_C_Acqua2.Copia_Aux
        'apro maschera di selezione data una SI le zone di destinazione e i dati da copiare
        On Error Resume Next

        '24 11 2017 registro prima le modifiche relative a queste ramificazioni pre evitare che rimangano Modificato e quindi me le riporti 
        If Modificato() = True Then
            ' A False result from RegistraModifiche stops the copy before the dialog opens, so
            ' data is never copied while edits are still pending.
            If RegistraModifiche() = False Then Exit Sub
        End If

        Dim DI As Archivi.cl_Distribuzione_SI_Acqua_H_C
        Dim DIRicevente As Archivi.cl_Distribuzione_SI_Acqua_H_C
        Dim Frm As New frmSI_CopiaSuUI

        ' DI is the source for flow and head; it comes from the currently selected system and is
        ' only read, never written.
        DI = ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).DistribuzioneIdronica
        Dim GUID_SI As String
        Dim ModCont As Boolean
        ' The dialog is set up from the source system, with its type, analytic flag and the
        ' heating service H, before it is shown; listaZone is read only after OK.
        Frm.tipoSI = CType(ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI), Archivi.cl_SistemaImpiantistico).Tipologia
        Frm.Analitico = ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).Distribuzione_E_Analitica

        Frm.Servizio = Archivi.clDati.E_SINGOLO_SERVIZIO.H '17-04-2019

        If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' ModCont is True only when the event came from the first water control; it is passed
            ' to every GetRam_di_SI_C_corrente call.
            If sender Is CtrIMPIANTO_Distribuzione_C_Acqua1 Then
                ModCont = True
            Else
                ModCont = False
            End If

            ' ZR_ is the source zone, the one selected in this control, and is loaded once before
            ' the loops; each iteration reads the source branch rc from it.
            Dim ZR_ As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
            ZR_.Id = IdZonaSelezionata
            ZR_.GUID = ClGlobal.prog.IstanzaProprieta.GetGUIDZona(IdZonaSelezionata)
            ZR_.Recupera_Ramificazioni_2013()

            Dim ctr As ctrIMPIANTO_Distribuzione_C_Acqua
            ctr = sender

            Dim kvp As KeyValuePair(Of Integer, List(Of String))
            For Each kvp In Frm.listaZone 'listazone contiene coppie Idzona - lista delle Sistemi impiantistici relativo ad ogni zona

                'replico i dati della SI ai collettori delle corrispondenti Sistemi impiantistici
                For Each GUID_SI In kvp.Value

                    DIRicevente = ClGlobal.edificio.SistemiImpiantistici_C.Find(GUID_SI).DistribuzioneIdronica

                    ' Flow and head are copied to every destination system, whatever the mode in
                    ' ctr.Come; only the branch values below depend on the mode.
                    DIRicevente.PortataAcqua = DI.PortataAcqua
                    DIRicevente.Prevalenza = DI.Prevalenza
                    '  bonifichiamo la destinazione che richieste infoEnea...

                    Select Case ctr.Come
                        '20 02 24 per collettori ENEA
                        Case Termolog.ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_PRIMARIO_SI_C
                            ' In primary mode only system-level values are copied (velocity type
                            ' and PA_SistemaDistribuzione), so no zone is loaded.
                            DIRicevente.cmbTipoVelocita = DI.cmbTipoVelocita

                            DIRicevente.PA_SistemaDistribuzione = DI.PA_SistemaDistribuzione
                        '17-04-2019
                        'bonifichiamo la destinazione che richieste infoEnea...
                        Case Termolog.ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_SECONDARIO
                            ' The destination zone is loaded again for each system GUID, so a zone
                            ' listed with two systems is read and saved twice, once per system.
                            Dim ZR As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                            ZR.Id = kvp.Key
                            ZR.GUID = ClGlobal.prog.IstanzaProprieta.GetGUIDZona(kvp.Key)
                            ZR.Recupera_Ramificazioni_2013()
                            Dim rc As Archivi.cl_Ramificazione_C
                            Dim Rcor As Archivi.cl_Ramificazione_C
                            ' A last argument of False only looks up the branch; the retry below
                            ' passes True to create it, and that retry runs only when ModCont is
                            ' False.
                            rc = GetRam_di_SI_C_corrente(GetGUIDSI(), ZR_, ModCont, False)
                            Rcor = GetRam_di_SI_C_corrente(GUID_SI, ZR, ModCont, False)
                            If (ModCont = False AndAlso Rcor Is Nothing) Then
                                'cliccato importa da ZONA
                                'devono creare la ramificazione se non esiste (che come copy non verrà creata dall'equivalente copy sul ctr della UI)
                                Rcor = GetRam_di_SI_C_corrente(GUID_SI, ZR, ModCont, True)
                            End If
                            'attenzione che se non ho creato la UI non esiste ram e non va...
                            Rcor.cmbTipoVelocita_sc = rc.cmbTipoVelocita_sc
                            ' The secondary mode copies the fields ending in _sc; the tertiary
                            ' mode below copies the _tr fields.
                            Rcor.PotenzeAusiliariSistemaDistribuzione_sc = rc.PotenzeAusiliariSistemaDistribuzione_sc
                            ' The branches belong to a zone object loaded from
                            ' ClGlobal.folderTemp, so without this save the values set on Rcor
                            ' would be lost with ZR.
                            ZR.Salva_Ramificazioni_2013()
                            ZR = Nothing
                        Case Termolog.ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_TERZIARIO
                            Dim ZR As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                            ZR.Id = kvp.Key
                            ZR.GUID = ClGlobal.prog.IstanzaProprieta.GetGUIDZona(kvp.Key)
                            ZR.Recupera_Ramificazioni_2013()
                            Dim rc As Archivi.cl_Ramificazione_C
                            Dim Rcor As Archivi.cl_Ramificazione_C
                            rc = GetRam_di_SI_C_corrente(GetGUIDSI(), ZR_, ModCont, False)
                            Rcor = GetRam_di_SI_C_corrente(GUID_SI, ZR, ModCont, False)
                            If (ModCont = False AndAlso Rcor Is Nothing) Then
                                'cliccato importa da ZONA
                                'devono creare la ramificazione se non esiste (che come copy non verrà creata dall'equivalente copy sul ctr della UI)
                                Rcor = GetRam_di_SI_C_corrente(GUID_SI, ZR, ModCont, True)
                            End If
                            'attenzione che se non ho creato la UI non esiste ram e non va...
                            Rcor.cmbTipoVelocita_tr = rc.cmbTipoVelocita_tr
                            ' The tertiary counterpart of the secondary mode: same lookup and
                            ' creation steps, but only the _tr velocity type and auxiliary power
                            ' fields are copied.
                            Rcor.PotenzeAusiliariSistemaDistribuzione_tr = rc.PotenzeAusiliariSistemaDistribuzione_tr
                            ZR.Salva_Ramificazioni_2013()
                            ZR = Nothing

                    End Select

                Next
            Next
            ctr = Nothing

            ' The grid is rebuilt only when the dialog returned at least one zone; OK with an
            ' empty selection changes nothing visible.
            If Frm.listaZone.Count > 0 Then
                Carica_Griglia(False)
            End If
        End If
        ' The dialog is disposed whether or not the user confirmed it.
        Frm.Dispose()


    End Sub

    ''' <summary>
    ''' Copies the air pipe lists from the current system, or from the control's secondary list, to
    ''' the chosen systems or zone branches.
    ''' </summary>
    Private Sub CtrIMPIANTO_Distribuzione_Aria1_CopiaDistribuzione(sender As Object, e As System.EventArgs) Handles CtrIMPIANTO_Distribuzione_Aria1.Copia_Distribuzione
        'apro maschera di selezione data una SI le zone di destinazione e i dati da copiare

        '24 11 2017 registro prima le modifiche relative a queste ramificazioni pre evitare che rimangano Modificato e quindi me le riporti 
        If Modificato() = True Then
            If RegistraModifiche() = False Then Exit Sub
        End If

        Dim DI As Archivi.cl_Distribuzione_SI_Aria_H_C
        Dim DIRicevente As Archivi.cl_Distribuzione_SI_Aria_H_C
        Dim Frm As frmSI_CopiaSuUI

        ' Any exception is shown to the user, and zones processed before the failure keep their changes.
        Try

            ' The source pipes come from the stored system, but the secondary mode below takes its
            ' pipes from the control through getTubazioni instead.
            DI = ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).DistribuzioneAeraulica
            Frm = New frmSI_CopiaSuUI

            Frm.tipoSI = CType(ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI), Archivi.cl_SistemaImpiantistico).Tipologia 'enea 20 12 23
            Frm.Analitico = ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).Distribuzione_E_Analitica 'enea 20 12 23

            Frm.Servizio = Archivi.clDati.E_SINGOLO_SERVIZIO.H

            If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim kvp As KeyValuePair(Of Integer, List(Of String))
                Dim GUID_SI As String
                Dim guidRamSI As String

                Dim nTubo As Archivi.clTubazione_Aria
                Dim ctr As ctrIMPIANTO_Distribuzione_Aria
                ctr = sender

                For Each kvp In Frm.listaZone 'listazone contiene coppie Idzona - lista delle Sistemi impiantistici relativo ad ogni zona

                    'replico i dati della SI ai collettori delle corrispondenti Sistemi impiantistici
                    For Each GUID_SI In kvp.Value

                        Select Case ctr.Come
                            ' System mode: the destination gets a cloned pipe collection, so later
                            ' edits on either side do not reach the other.
                            Case Termolog.ctrIMPIANTO_Distribuzione_Aria.E_COME.E_DISTRIBUZIONE_SI

                                DIRicevente = ClGlobal.edificio.SistemiImpiantistici_C.Find(GUID_SI).DistribuzioneAeraulica
                                DIRicevente.Tubazioni = DI.Tubazioni.Clone() '20 02 2024

                                'aggiorno id zona alle tubazioni


                                DIRicevente.Tubazioni.ForEach(Sub(p) p.GUID_appartenenza = GUID_SI)


                            ' Secondary mode replaces, rather than adds to, the zone's pipes for
                            ' the destination branch in the building-wide
                            ' Tubazioni_ARIA_Utenza_Secondario_C collection.
                            Case Termolog.ctrIMPIANTO_Distribuzione_Aria.E_COME.E_DISTRIBUZIONE_SECONDARIO

                                'prendo zr ricevente
                                Dim Tuby As Archivi.clCollezioneTubazioni_Aria
                                Tuby = ctr.getTubazioni
                                Dim ZR As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                                ZR.Id = kvp.Key
                                ZR.GUID = ClGlobal.prog.IstanzaProprieta.GetGUIDZona(kvp.Key)
                                ZR.Recupera_Ramificazioni_2013()


                                Dim Rcor As Archivi.cl_Ramificazione_C
                                ' The call passes True as ModCont and False as its last argument,
                                ' so the branch is only looked up here; this handler never creates
                                ' one.
                                Rcor = GetRam_di_SI_C_corrente(GUID_SI, ZR, True, False)


                                'elimino Tubazioni_ARIA_Utenza_Secondario per la zr (nome inesatto in quanto semplificazione aeraulica)
                                guidRamSI = Rcor.GUID
                                ' Existing pipes of this zone and branch are removed first, so
                                ' repeating the copy does not duplicate them.
                                ClGlobal.edificio.Remove_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.H, kvp.Key, guidRamSI)
                                'aggiorno id zona e ram alle tubazioni, e sposto
                                For Each nTubo In Tuby
                                    Dim a As Archivi.clTubazione_Aria = CType(nTubo.Clone(), Archivi.clTubazione_Aria)
                                    ' Here GUID_appartenenza receives the zone id (kvp.Key), while
                                    ' the system mode stores the system GUID; each pipe is cloned,
                                    ' so the control's list is left untouched.
                                    a.GUID_appartenenza = kvp.Key
                                    a.GUID_Ramificazione = guidRamSI
                                    ClGlobal.edificio.Tubazioni_ARIA_Utenza_Secondario_C.Add(a)
                                Next

                                ' The zone is saved after the pipes are moved, so the branch data
                                ' is stored along with the new pipe entries.
                                ZR.Salva_Ramificazioni_2013()
                                ZR = Nothing

                            ' Any other mode skips the system without copying.
                            Case Else
                                Continue For

                        End Select

                    Next
                Next
                ctr = Nothing
                If Frm.listaZone.Count > 0 Then
                    Carica_Griglia(False)

                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Frm stays Nothing if the failure happened before it was created, hence the check before
        ' Dispose.
        If Frm IsNot Nothing Then Frm.Dispose()
    End Sub

    ''' <summary>
    ''' Copies auxiliary values: scalar air values in system mode, or the secondary auxiliary power
    ''' of the selected zone's branch in secondary mode.
    ''' </summary>
    Private Sub CtrIMPIANTO_Distribuzione_Aria1_CopiaAux(sender As Object, e As System.EventArgs) Handles CtrIMPIANTO_Distribuzione_Aria1.Copia_Aux

        'apro maschera di selezione data una SI le zone di destinazione e i dati da copiare
        '24 11 2017 registro prima le modifiche relative a queste ramificazioni pre evitare che rimangano Modificato e quindi me le riporti 
        If Modificato() = True Then
            If RegistraModifiche() = False Then Exit Sub
        End If
        Dim DI As Archivi.cl_Distribuzione_SI_Aria_H_C
        Dim DIRicevente As Archivi.cl_Distribuzione_SI_Aria_H_C
        Dim Frm As frmSI_CopiaSuUI

        Try
            DI = ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).DistribuzioneAeraulica
            Frm = New frmSI_CopiaSuUI

            Frm.tipoSI = CType(ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI), Archivi.cl_SistemaImpiantistico).Tipologia 'enea 20 12 23
            Frm.Analitico = ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI).Distribuzione_E_Analitica 'enea 20 12 23

            Frm.Servizio = Archivi.clDati.E_SINGOLO_SERVIZIO.H
            If Frm.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim kvp As KeyValuePair(Of Integer, List(Of String))
                Dim GUID_SI As String
                Dim ZR As Archivi.Edificio.clZonaRiscaldata_11300 = Nothing
                Dim rcor As Archivi.cl_Ramificazione_C = Nothing

                Dim ctr As ctrIMPIANTO_Distribuzione_Aria
                ctr = sender
                ' The source branch is read once, and only in secondary mode; otherwise rcor stays
                ' Nothing, and only the secondary case reads it.
                If ctr.Come = ctrIMPIANTO_Distribuzione_Aria.E_COME.E_DISTRIBUZIONE_SECONDARIO Then
                    ZR = New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                    ZR.Id = IdZonaSelezionata
                    ZR.GUID = ClGlobal.prog.IstanzaProprieta.GetGUIDZona(IdZonaSelezionata)
                    ZR.Recupera_Ramificazioni_2013()
                    rcor = GetRam_di_SI_C_corrente(GetGUIDSI(), ZR, True, False) 'così evito un giro in più 
                End If


                For Each kvp In Frm.listaZone 'listazone contiene coppie Idzona - lista delle Sistemi impiantistici relativo ad ogni zona
                    'replico i dati della SI ai collettori delle corrispondenti Sistemi impiantistici
                    For Each GUID_SI In kvp.Value
                        Select Case ctr.Come
                            Case Termolog.ctrIMPIANTO_Distribuzione_Aria.E_COME.E_DISTRIBUZIONE_SI
                                DIRicevente = ClGlobal.edificio.SistemiImpiantistici_C.Find(GUID_SI).DistribuzioneAeraulica

                                ' System mode copies four scalar values (air flow, pressure, EtaVn
                                ' and PA_SistemaDistribuzione) and leaves the pipes alone.
                                DIRicevente.PortataAria = DI.PortataAria
                                DIRicevente.Pressione = DI.Pressione
                                DIRicevente.EtaVn = DI.EtaVn
                                DIRicevente.PA_SistemaDistribuzione = DI.PA_SistemaDistribuzione

                            Case Termolog.ctrIMPIANTO_Distribuzione_Aria.E_COME.E_DISTRIBUZIONE_SECONDARIO

                                Dim Tuby As Archivi.clCollezioneTubazioni_Aria
                                Tuby = ctr.getTubazioni
                                Dim ZR2 As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
                                ZR2.Id = kvp.Key
                                ZR2.GUID = ClGlobal.prog.IstanzaProprieta.GetGUIDZona(kvp.Key)
                                ZR2.Recupera_Ramificazioni_2013()

                                Dim Rcor2 As Archivi.cl_Ramificazione_C
                                ' The destination branch is found without being created, and it
                                ' receives only PotenzeAusiliariSistemaDistribuzione_sc from the
                                ' source branch.
                                Rcor2 = GetRam_di_SI_C_corrente(GUID_SI, ZR2, True, False)

                                '21.01.2022
                                Rcor2.PotenzeAusiliariSistemaDistribuzione_sc = rcor.PotenzeAusiliariSistemaDistribuzione_sc

                                ' Each destination zone is saved right after its branch is
                                ' updated, so zones finished before a failure keep their change.
                                ZR2.Salva_Ramificazioni_2013()
                                ZR2 = Nothing

                            ' Modes other than system and secondary leave the destination
                            ' untouched.
                            Case Else
                                Continue For
                        End Select
                    Next
                Next
                ctr = Nothing
                ' As in the other copy handlers, the grid is rebuilt only when at least one
                ' destination zone was chosen.
                If Frm.listaZone.Count > 0 Then
                    Carica_Griglia(False)
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If Frm IsNot Nothing Then Frm.Dispose()
    End Sub

    ''' <summary>
    ''' The menu handlers below do no work of their own; each raises an event with this control as
    ''' sender for the host to handle.
    ''' </summary>
    Private Sub NuovoSistemaImpiantisticoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuovoSistemaImpiantisticoToolStripMenuItem.Click
        RaiseEvent NuovoSI(Me, New System.EventArgs)
    End Sub

    Private Sub NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuovoCircuitoCompletoSistemaCentraleToolStripMenuItem.Click
        RaiseEvent NuovoSITutto(Me, New System.EventArgs)
    End Sub

    Private Sub ModificaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModificaToolStripMenuItem.Click
        RaiseEvent ModificaSI(Me, New System.EventArgs)
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EliminaToolStripMenuItem.Click
        RaiseEvent EliminaSI(Me, New System.EventArgs)
    End Sub

    Private Sub AccendiSpegniImpiantoSullaZonaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AccendiSpegniImpiantoSullaZonaToolStripMenuItem.Click
        ' Flips the current state, so the same menu item turns the system on or off for the zone.
        chkSIAttivo.Checked = Not chkSIAttivo.Checked
    End Sub

    Private Sub OpzioniDiCalcoloToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpzioniDiCalcoloToolStripMenuItem.Click
        RaiseEvent OpzioniCalcoloSI(Me, New System.EventArgs)
    End Sub


    ''' <summary>
    ''' Turns a ctrCollSI element key into an AdvTree1 node name; keys it cannot map go back to the
    ''' host as a "C|" key through GoToElement.
    ''' </summary>
    Private Sub ctrCollSI_GoToElement(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrCollSI.GoToElement
        ' With On Error Resume Next, an index outside v or a failing node lookup moves on to the
        ' next statement instead of raising.
        On Error Resume Next
        Dim t As String
        Dim v() As String

        t = sender.ToString
        ' An empty key has nothing to locate, so the method returns without raising GoToElement.
        If t = "" Then Exit Sub

        ' Example: "SI|3|7|9|12|5" splits into v(0)="SI", v(1)="3", v(2)="7", v(3)="9" and so on.
        v = t.Split("|")
        Select Case True
            ' From "SI|3|7|9|12|5" the format builds "SI|9|3|3|7": v(3), then v(1) twice, then
            ' v(2).
            Case v(0) = "SI"
                'SI|#idzona#|#idram#|#idrampartenza#|#idUI#|#idSistema#
                t = String.Format("SI|{0}|{1}|{1}|{2}", v(3), v(1), v(2))

            ' From "TE|3|12|5|9" the format builds "1|5|5|9|3|": v(3) twice, v(4), v(1) and a
            ' trailing separator.
            Case v(0) = "TE"
                'TE|#idzona#|#idUI#|#idSistema#|#idRamPartenza#
                t = String.Format("1|{0}|{0}|{1}|{2}|", v(3), v(4), v(1))

            ' A "CE" key clears t, so it always goes to the host; any other prefix keeps the raw
            ' key and is searched as a node name.
            Case v(0) = "CE"
                t = ""

        End Select

        If t <> "" Then
            ' The node found for the rebuilt name becomes the selection, and EnsureVisible expands
            ' and scrolls the tree so it can be seen.
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(t)
            AdvTree1.SelectedNode.EnsureVisible()
        Else

            'se non ho trovato la SI, posso cercare di sistema, e/o collettore
            t = String.Concat("C|", v(1))

            ' The host gets "C|" plus v(1) as sender; "CE|3" for example becomes "C|3".
            RaiseEvent GoToElement(t, New System.EventArgs)
        End If

    End Sub

End Class
