' Drives a multi-step dialog. The user first ticks chkRisc, chkACS and chkRaff and a terminal
' type, then walks through the wizard controls ctrH, ctrW and ctrC, each hosted in its own panel.
' btnAvanti_Click turns the ticks into a list of step codes, reloads and presets the wizards when
' the ticks differ from the previous click, and shows the panel for the current step;
' btnIndietro_Click walks the same list backward. sincronizzaServizi copies choices from ctrH into
' ctrC and ctrW so the circuits agree. On the final step Registra saves each checked wizard in a
' fixed order, and the form closes with OK, leaving hoNuovoSIAnalitico for the caller to read.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal

Public Class frmSI_NuovoConGeneratore

    ''' <summary>
    ''' The three wizard controls are created once with the form and reused across steps;
    ''' btnAvanti_Click reloads them through New_Load rather than recreating them.
    ''' </summary>
    Private ctrH As New ctrImpianto_Wizard_H_New
    Private ctrC As New ctrImpianto_Wizard_C_New
    Private ctrW As New ctrImpianto_Wizard_W_New
    ''' <summary>
    ''' pHoH, pHoW, pHoC and pScelta hold the service ticks and the terminal choice as of the last
    ''' Avanti click, so Cambiato can tell whether the wizards must be reloaded.
    ''' </summary>
    Private pHoH As Boolean
    Private pHoW As Boolean
    Private pHoC As Boolean
    Private pScelta As Integer
    ''' <summary>
    ''' listaZone is read but not assigned in this form; it is passed to SelectZone on ctrH and ctrC
    ''' each time they are reloaded.
    ''' </summary>
    Public listaZone As List(Of String)
    Public listaUI As List(Of String)

    ''' <summary>
    ''' pIndice is a position in pListaIndici, not a step code; the code stored at that position
    ''' decides which panel is shown.
    ''' </summary>
    Private pIndice As Integer
    ''' <summary>
    ''' Step codes: 0 is the service selection, 1 and 2 show ctrH, 3 shows ctrW, 4 and 5 show ctrC,
    ''' and 6 ends the wizard through Registra.
    ''' </summary>
    Private pListaIndici As List(Of Integer)
    ''' <summary>
    ''' Set by Registra to True when any saved wizard reports hoAnalitico; it is meaningful once the
    ''' dialog has returned OK.
    ''' </summary>
    Public hoNuovoSIAnalitico As Boolean

    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.initForm()

    End Sub

    ''' <summary>
    ''' Docks each wizard so it fills its panel, then disables a service checkbox when the matching
    ''' prog.EdificioNonDotatoDiImpianto_*_2013 flag is set.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        Me.PanelCircuitoH.Controls.Add(Me.ctrH)
        Me.PanelCircuitoW.Controls.Add(Me.ctrW)
        Me.PanelCircuitoC.Controls.Add(Me.ctrC)
        Me.ctrH.Dock = DockStyle.Fill
        Me.ctrC.Dock = DockStyle.Fill
        Me.ctrW.Dock = DockStyle.Fill

        Me.chkRisc.Enabled = Not prog.EdificioNonDotatoDiImpianto_RISC_2013
        Me.chkRaff.Enabled = Not prog.EdificioNonDotatoDiImpianto_RAFF_2013
        Me.chkACS.Enabled = Not prog.EdificioNonDotatoDiImpianto_ACS_2013

    End Sub

    ''' <summary>
    ''' Saves the checked wizards in an order that matters, because later steps read values from
    ''' earlier ones. It returns False at the first failed Registra, and any wizards already saved
    ''' stay saved.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next
        Me.hoNuovoSIAnalitico = False
        ' When both boxes are ticked, ctrH takes its Combinata value from ctrW, so the two agree
        ' on combined mode before either is saved.
        If Me.chkRisc.Checked And Me.chkACS.Checked Then
            Me.ctrH.Combinata = Me.ctrW.Combinata
        End If
        Dim md As Boolean
        ' In combined mode ctrW is saved first, using the zones active in ctrH and ctrH's
        ' independence tick. This lets its DizionarioGUIDW reach ctrH before ctrH.Registra runs.
        ' md then stops ctrW from being saved a second time below.
        If Me.chkACS.Checked AndAlso Me.ctrW.Combinata Then
            Me.ctrW.CtrSI_ScegliUIIdro.SelectZone(Me.ctrH.CtrSI_ScegliUIIdro.AttivePerGUID())
            Me.ctrW.chkW_Indipendenti.Checked = Me.ctrH.chkH_Indipendenti.Checked
            If Not Me.ctrW.Registra() Then Return False
            Me.ctrH.DizionarioGUIDW = Me.ctrW.DizionarioGUIDW
            md = True
        End If
        Dim xraff As Boolean
        If Me.chkRisc.Checked Then
            If Not Me.ctrH.Registra() Then Return False
            ' xraff is True when ctrH ticks either chkUtilizzaXRaff box; it forces ctrC to be
            ' saved even when chkRaff is unchecked.
            xraff = Me.ctrH.chkUtilizzaXRaff1.Checked OrElse Me.ctrH.chkUtilizzaXRaff2.Checked
            Me.hoNuovoSIAnalitico = Me.ctrH.hoAnalitico
        End If
        If Me.chkACS.Checked AndAlso Not md Then
            If Not Me.ctrW.Registra Then Return False
            ' This only raises the flag, so a False from ctrW never clears a True already set by
            ' ctrH.
            If Me.ctrW.hoAnalitico Then Me.hoNuovoSIAnalitico = Me.ctrW.hoAnalitico
        End If
        If Me.chkRaff.Checked Or xraff Then

            ' ctrC is reloaded and receives ctrH's GUIDs, read after ctrH.Registra has run, along
            ' with ctrH's active zones. For example, with chkUtilizzaXRaff1 ticked and
            ' chkUtilizzaXRaff2 not, modalitàPDCRevIdro is True and modalitàPDCRevDir is False.
            If xraff Then
                Me.ctrC.New_Load()
                Me.ctrC.guidRevIdro = Me.ctrH.guidRevIdro
                Me.ctrC.guidAltraCTIdro = Me.ctrH.guidAltraCTIdro
                Me.ctrC.modalitàPDCRevIdro = Me.ctrH.chkUtilizzaXRaff1.Checked
                Me.ctrC.guidRevDir = Me.ctrH.guidRevDir
                Me.ctrC.guidAltraCTDir = Me.ctrH.guidAltraCTDir
                Me.ctrC.modalitàPDCRevDir = Me.ctrH.chkUtilizzaXRaff2.Checked
                Me.ctrC.CtrSI_ScegliUI2.SelectZone(Me.ctrH.CtrSI_ScegliUIIdro.AttivePerGUID())
            End If
            If Not Me.ctrC.Registra() Then Return False
            If Me.ctrC.hoAnalitico Then Me.hoNuovoSIAnalitico = Me.ctrC.hoAnalitico
        End If

        Return True
    End Function

    ''' <summary>
    ''' First locks both generator choices in ctrC. It unlocks one only when ctrH is in
    ''' modalitàPDCRev with the matching terminal box ticked, then copies ctrH's settings into it.
    ''' It runs after any wizard reload, and when nothing has changed but at least two services are
    ''' ticked.
    ''' </summary>
    Private Sub sincronizzaServizi()
        On Error Resume Next
        Me.ctrC.BloccaGenIdro(True)
        Me.ctrC.BloccaGenDiretto(True)
        ' ctrC hides its UI when ctrH's matching chkUtilizzaXRaff box is ticked. For example,
        ' chkIdronico together with chkUtilizzaXRaff1 gives mostraUI False; if neither terminal
        ' box in ctrH is ticked, the UI stays shown.
        If Me.chkRisc.Checked Then
            If Me.ctrH.chkIdronico.Checked Then
                Me.ctrC.mostraUI = Not Me.ctrH.chkUtilizzaXRaff1.Checked
            Else
                If Me.ctrH.chkDiretto.Checked Then
                    Me.ctrC.mostraUI = Not Me.ctrH.chkUtilizzaXRaff2.Checked
                Else
                    Me.ctrC.mostraUI = True
                End If
            End If

            If Me.ctrH.modalitàPDCRev AndAlso Me.ctrH.chkIdronico.Checked Then
                Me.ctrC.chkC_Indipendenti.Checked = Me.ctrH.chkH_Indipendenti.Checked
                Me.ctrC.modalitàPDCRevIdro = Me.ctrH.chkUtilizzaXRaff1.Checked
                Me.ctrC.lblPDCRev2.Visible = Me.ctrH.chkUtilizzaXRaff1.Checked
                Me.ctrC.limitaIdro(Me.ctrH.chkUtilizzaXRaff1.Checked)
                Me.ctrC.settaTargaIdro(Me.ctrH.txtTargaIdronico.Text)
                Me.ctrC.CtrSI_ScegliUI2.SelectZone(Me.ctrH.CtrSI_ScegliUIIdro.AttivePerGUID)
                Me.ctrC.settacomboGenIdro(Me.ctrH.dammiIDIdro)
                Me.ctrC.BloccaGenIdro(False)
                Me.ctrC.chkPAN_C.Checked = Me.ctrH.chkPAN_H.Checked
                Me.ctrC.chkFAN_C.Checked = Me.ctrH.chkFAN_H.Checked
                ' A FREE_COOLING idronic service in ctrH makes ctrW call limitaSeparato(True); any
                ' other value passes False.
                Select Case Me.ctrH.servizio_GENH_selezionato_idronico
                    Case TipologiaFunzionamentoPDC.FREE_COOLING
                        Me.ctrW.limitaSeparato(True)
                    Case Else
                        Me.ctrW.limitaSeparato(False)
                End Select
                If Me.ctrH.chkUtilizzaXRaff1.Checked Then
                    Me.ctrC.cmbDistribuzioneIdro.SelectedIndex = Me.ctrH.cmbDistribuzioneIdro.SelectedIndex
                End If
            Else
                Me.ctrC.limitaIdro(False)
                Me.ctrW.limitaSeparato(False)
            End If
            If Me.ctrH.modalitàPDCRev AndAlso Me.ctrH.chkDiretto.Checked Then
                Me.ctrC.chkC_Indipendenti.Checked = Me.ctrH.chkH_Indipendenti.Checked
                Me.ctrC.modalitàPDCRevDir = Me.ctrH.chkUtilizzaXRaff2.Checked
                Me.ctrC.lblPDCRev1.Visible = Me.ctrH.chkUtilizzaXRaff2.Checked
                Me.ctrC.limitaDir(Me.ctrH.chkUtilizzaXRaff2.Checked)
                Me.ctrC.settaTargaDir(Me.ctrH.txtTargaDiretto.Text)
                Me.ctrC.CtrSI_ScegliUI2.SelectZone(Me.ctrH.CtrSI_ScegliUIIdro.AttivePerGUID)
                Me.ctrC.settacomboGenDir(Me.ctrH.dammiIDDir)
                Me.ctrC.BloccaGenDiretto(False)
                If Me.ctrH.chkUtilizzaXRaff2.Checked Then
                    Me.ctrC.cmbDistribuzioneAria.SelectedIndex = Me.ctrH.cmbDistribuzioneAria.SelectedIndex
                End If
                Me.ctrC.chkSPLIT_C.Checked = Me.ctrH.chkSPLIT_H.Checked
            Else
                Me.ctrC.limitaDir(False)
            End If
            ' When ctrH splits by millesimi, ctrC is forced to the same split and both of its
            ' fields are locked. Otherwise ctrC's millesimi box is editable only while its own
            ' chkRipartisci is ticked.
            If Me.ctrH.modalitàPDCRev AndAlso Me.ctrH.chkRipartisci.Checked Then
                Me.ctrC.chkRipartisci.Checked = True
                Me.ctrC.chkRipartisci.Enabled = False
                Me.ctrC.txtMillesimi.Text = Me.ctrH.txtMillesimi.Text
                Me.ctrC.txtMillesimi.Enabled = False
            Else
                Me.ctrC.chkRipartisci.Enabled = True
                Me.ctrC.txtMillesimi.Enabled = Me.ctrC.chkRipartisci.Checked
            End If
        Else
            ' Without chkRisc, ctrC shows its UI whenever chkRaff is ticked.
            If Me.chkRaff.Checked Then Me.ctrC.mostraUI = True
        End If
        ' When chkACS is the only service ticked, ctrW always gets limitaSeparato(True).
        If Me.chkACS.Checked AndAlso Not Me.chkRisc.Checked AndAlso Not Me.chkRaff.Checked Then Me.ctrW.limitaSeparato(True)
    End Sub

    ''' <summary>
    ''' Returns True when any service tick, or the terminal choice, differs from the snapshot taken
    ''' on the previous Avanti click. Each of the first three tests reduces to "snapshot differs
    ''' from tick": for example, pHoH True with chkRisc unchecked makes the left operand True.
    ''' </summary>
    Private Function Cambiato() As Boolean
        If Not (Not Me.pHoH OrElse Me.chkRisc.Checked) OrElse (Not Me.pHoH AndAlso Me.chkRisc.Checked) Then Return True
        If Not (Not Me.pHoW OrElse Me.chkACS.Checked) OrElse (Not Me.pHoW AndAlso Me.chkACS.Checked) Then Return True
        If Not (Not Me.pHoC OrElse Me.chkRaff.Checked) OrElse (Not Me.pHoC AndAlso Me.chkRaff.Checked) Then Return True
        ' Picks the first checked terminal box in the order chkIdro, chkDiretto, chkAria. If none
        ' is checked, y stays 0 and so matches pScelta 0. For example, with only chkDiretto
        ' checked and pScelta 0, y is 1 and the function returns True.
        Dim y As Integer
        Dim x = True
        Select Case x
            Case Me.chkIdro.Checked
                y = 0
            Case Me.chkDiretto.Checked
                y = 1
            Case Me.chkAria.Checked
                y = 2
        End Select
        If Me.pScelta <> y Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Steps back one position, calling Indietro on ctrH or ctrC before their panel is shown again.
    ''' Position 0 shows PanelServizio, and a click while already at position 0 does nothing.
    ''' </summary>
    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        On Error Resume Next
        If Me.pIndice = 0 Then Exit Sub
        Me.pIndice -= 1
        Me.PanelServizio.Visible = False
        Me.PanelCircuitoH.Visible = False
        Me.PanelCircuitoW.Visible = False
        Me.PanelCircuitoC.Visible = False
        Select Case Me.pListaIndici(Me.pIndice)
            Case 1, 2
                Me.ctrH.Indietro()
                Me.PanelCircuitoH.Visible = True
            Case 3
                Me.PanelCircuitoW.Visible = True
            Case 4, 5
                Me.ctrC.Indietro()
                Me.PanelCircuitoC.Visible = True
            Case Else
                Me.PanelServizio.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Avanti stays disabled unless a branch below re-enables it; the successful Registra path
    ''' closes the form instead.
    ''' </summary>
    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click
        On Error Resume Next
        Me.btnAvanti.Enabled = False
        If pIndice = 0 Then
            ' A terminal type is required only when chkRisc or chkRaff is ticked; chkACS on its
            ' own may proceed without one.
            If Me.chkRisc.Checked OrElse Me.chkRaff.Checked Then
                If Not Me.chkAria.Checked And Not Me.chkDiretto.Checked And Not Me.chkIdro.Checked Then
                    MsgBox("Seleziona il tipo di terminale", MsgBoxStyle.Information, My.Resources.Attenzione)
                    Me.btnAvanti.Enabled = True
                    Exit Sub
                End If
            End If
            ' The step list is rebuilt only at position 0 and always runs from 0 to 6. For
            ' example, chkRisc and chkRaff with chkAria and chkAriaprimaria give 0,1,2,4,5,6.
            Me.pListaIndici = New List(Of Integer)
            Me.pListaIndici.Add(0)
            If Me.chkRisc.Checked Then Me.pListaIndici.Add(1)
            If Me.chkRisc.Checked AndAlso Me.chkAria.Checked And Me.chkAriaprimaria.Checked Then Me.pListaIndici.Add(2)
            If Me.chkACS.Checked Then Me.pListaIndici.Add(3)
            If Me.chkRaff.Checked Then Me.pListaIndici.Add(4)
            If Me.chkRaff.Checked AndAlso Me.chkAria.Checked And Me.chkAriaprimaria.Checked Then Me.pListaIndici.Add(5)
            Me.pListaIndici.Add(6)
        End If
        ' The position advances unless it already holds the final code 6.
        If Me.pListaIndici(Me.pIndice) <> 6 Then Me.pIndice += 1
        ' Wizards are reloaded only when Cambiato reports a change. On the first click the
        ' snapshot is all False with pScelta 0, so any ticked service triggers a load.
        If Me.pIndice <> 6 AndAlso Me.Cambiato() Then

            If Me.chkRisc.Checked Then
                ' ctrH is told whether chkRaff is also ticked before New_Load(True) runs.
                Me.ctrH.ChiestoAncheRaff = Me.chkRaff.Checked
                Me.ctrH.New_Load(True)
                Me.ctrH.SelectZone(Me.listaZone)
                If Me.chkIdro.Checked Then
                    Me.ctrH.PresettaIdro(False)
                Else
                    If Me.chkDiretto.Checked Then
                        Me.ctrH.PresettaDiretto()
                    Else
                        If Me.chkAria.Checked Then
                            ' PresettaAria receives True when chkTuttaria is unchecked.
                            Me.ctrH.PresettaAria(Not Me.chkTuttaria.Checked)
                        End If
                    End If
                End If
            End If
            If Me.chkRaff.Checked Then
                ' mostraUI is set before New_Load, so ctrC loads with its UI shown when chkRisc is
                ' not ticked.
                If Not Me.chkRisc.Checked Then Me.ctrC.mostraUI = True
                Me.ctrC.New_Load()
                Me.ctrC.SelectZone(Me.listaZone)
                If Me.chkIdro.Checked Then
                    Me.ctrC.PresettaIdro(False)
                Else
                    If Me.chkDiretto.Checked Then
                        Me.ctrC.PresettaDiretto()
                    Else
                        If Me.chkAria.Checked Then
                            Me.ctrC.PresettaAria(Not Me.chkTuttaria.Checked)
                        End If
                    End If
                End If
                Me.sincronizzaServizi()
            End If
            If Me.chkACS.Checked Then
                ' ctrW learns whether ctrH is present, and is put in combined mode only for
                ' chkIdro together with chkRisc.
                If Me.chkRisc.Checked Then
                    Me.ctrW.hoH = True
                    Me.ctrW.hDipendente = Me.ctrH.chkH_Indipendenti.Checked
                Else
                    Me.ctrW.hoH = False
                End If
                If Me.chkIdro.Checked Then
                    Me.ctrW.SetCombinata(Me.chkRisc.Checked)
                Else
                    Me.ctrW.SetCombinata(False)
                End If
                Me.ctrW.New_Load()
                Me.sincronizzaServizi()
            End If
        Else
            ' When nothing changed, synchronisation is repeated only if at least two services are
            ' ticked; for example, chkRisc and chkACS give h = 2.
            Dim h As Integer
            If Me.chkRisc.Checked Then h += 1
            If Me.chkRaff.Checked Then h += 1
            If Me.chkACS.Checked Then h += 1
            If h > 1 Then
                Me.sincronizzaServizi()
            End If
        End If

        ' Takes the snapshot for the next Cambiato. Unlike Cambiato, pScelta keeps its earlier
        ' value when no terminal box is checked.
        Me.pHoH = Me.chkRisc.Checked
        Me.pHoW = Me.chkACS.Checked
        Me.pHoC = Me.chkRaff.Checked
        Select Case True
            Case Me.chkIdro.Checked
                Me.pScelta = 0
            Case Me.chkDiretto.Checked
                Me.pScelta = 1
            Case Me.chkAria.Checked
                Me.pScelta = 2
        End Select
        Me.PanelServizio.Visible = False
        Me.PanelCircuitoH.Visible = False
        Me.PanelCircuitoW.Visible = False
        Me.PanelCircuitoC.Visible = False
        ' Shows the panel for the new step, and each wizard step re-enables Avanti. On the last
        ' step Registra runs; if it fails, Avanti is re-enabled and a programmatic Indietro click
        ' moves back one step.
        Select Case Me.pListaIndici(Me.pIndice)
            Case 1, 2
                Me.PanelCircuitoH.Visible = True
                Me.ctrH.Avanti()
                Me.btnAvanti.Enabled = True
            Case 3
                Me.PanelCircuitoW.Visible = True
                Me.btnAvanti.Enabled = True
            Case 4, 5
                Me.PanelCircuitoC.Visible = True
                Me.ctrC.Avanti()
                Me.btnAvanti.Enabled = True
            Case Else
                If Not Me.Registra() Then
                    Me.btnAvanti.Enabled = True
                    Me.btnIndietro.PerformClick()
                Else
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Builds a string holding "H" and/or "C", each added at most once. A letter is added when any
    ''' locale in zones 1 to gb_numZone has mechanical ventilation of the climatizzazione type for
    ''' the Riscaldamento or Raffrescamento service. It returns empty at once when
    ''' prog.EdificioNonDotatoDiImpianto_VENT_2013 is set. These are the same letters
    ''' chkRisc_CheckedChanged looks for in chkAria.Tag.
    ''' </summary>
    Private Function HaAriaCanalizzata() As String
        On Error Resume Next
        Dim s As String = String.Empty
        If prog.EdificioNonDotatoDiImpianto_VENT_2013 Then Return s

        Dim numZone As Integer = prog.IstanzaProprieta.gb_numZone
        For zone As Integer = 1 To numZone
            ' A new zone object is read from the database for each zone; zone indices start at 1.
            Dim zr As New Edificio.clZonaRiscaldata_11300(prog, folderTemp)
            zr.readFromDB(Nothing, prog.IstanzaProprieta.gb_Zone(zone).id, True, False)
            For Each L As Edificio.clLocale_11300 In zr.collLocali
                Dim vent_s As Edificio.clLocale_Ventilazione_Servizio
                vent_s = L.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                If vent_s.boolVentilazioneMeccanica Then
                    If vent_s.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                        If Not s.Contains("H") Then s &= "H"
                    End If
                End If
                vent_s = L.collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                If vent_s.boolVentilazioneMeccanica Then
                    If vent_s.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata_impianto_climatizzazione Then
                        If Not s.Contains("C") Then s &= "C"
                    End If
                End If
            Next
            zr = Nothing
        Next

        Return s
    End Function

    ''' <summary>
    ''' Shared by the three service boxes: the terminal choices appear only while chkRisc or chkRaff
    ''' is ticked.
    ''' </summary>
    Private Sub chkRisc_CheckedChanged(sender As Object, e As EventArgs) Handles chkRaff.CheckedChanged, chkRisc.CheckedChanged, chkACS.CheckedChanged
        On Error Resume Next
        Dim x As Boolean = (Me.chkRisc.Checked Or Me.chkRaff.Checked)
        Me.Label2.Visible = x
        Me.chkIdro.Visible = x
        ' chkAria's visibility follows the letters in its Tag. For example, with both chkRisc and
        ' chkRaff ticked and Tag "H", the box is hidden because both letters are needed; with
        ' neither service ticked it is hidden too. When Tag holds nothing, its visibility is left
        ' unchanged.
        If Me.chkAria.Tag <> "" Then
            If Me.chkRisc.Checked And Not Me.chkRaff.Checked Then
                Me.chkAria.Visible = Me.chkAria.Tag.ToString.Contains("H")
            Else
                If Not Me.chkRisc.Checked And Me.chkRaff.Checked Then
                    Me.chkAria.Visible = Me.chkAria.Tag.ToString.Contains("C")
                Else
                    If Me.chkRisc.Checked And Me.chkRaff.Checked Then
                        Me.chkAria.Visible = Me.chkAria.Tag.ToString.Contains("H") And Me.chkAria.Tag.ToString.Contains("C")
                    Else
                        Me.chkAria.Visible = False
                    End If
                End If
            End If
        End If
        Me.chkDiretto.Visible = x

        Dim y As Boolean = (Me.chkIdro.Checked Or Me.chkDiretto.Checked Or Me.chkAria.Checked)
        ' Avanti is enabled by chkACS alone, or by chkRisc or chkRaff together with a terminal
        ' choice.
        Me.btnAvanti.Enabled = Me.chkACS.Checked Or (x And y)
    End Sub

    ''' <summary>
    ''' Shared by the three terminal boxes: the canalizzata panel shows only while chkAria is
    ''' checked.
    ''' </summary>
    Private Sub chkIdro_CheckedChanged(sender As Object, e As EventArgs) Handles chkIdro.CheckedChanged, chkAria.CheckedChanged, chkDiretto.CheckedChanged
        On Error Resume Next
        Dim y As Boolean = (Me.chkIdro.Checked Or Me.chkDiretto.Checked Or Me.chkAria.Checked)
        Me.btnIndietro.Enabled = y
        Me.btnAvanti.Enabled = y Or Me.chkACS.Checked
        Me.PanelTerminaleAriaCanalizzata.Visible = Me.chkAria.Checked And y
    End Sub

    Private Sub frmSI_NuovoConGeneratore_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' Closes with DialogResult.Cancel without calling Registra.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared Paint handler that draws a silver separator along the bottom pixel row of whichever
    ''' panel raised the event, reading its size late-bound from sender.
    ''' </summary>
    Private Sub PanelTitolo_Paint(sender As Object, e As PaintEventArgs) Handles PanelCircuitoW.Paint, PanelCircuitoH.Paint, PanelCircuitoC.Paint
        With e.Graphics
            .DrawLine(Pens.Silver, 0, sender.Height - 1, sender.Width, sender.Height - 1)
        End With
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub
End Class
