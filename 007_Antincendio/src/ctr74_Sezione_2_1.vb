' Shows the section 2.1 checklist as tri-state checkboxes, three of them paired with a derogation
' control, and keeps them in step with a CompilazioneSezione74_2_1 record. The base class drives
' the cycle: SettaSezione stores the record, ReLoad copies its fields into the boxes and loads the
' derogations, and Controlla copies the boxes back before the base check runs. The wall and floor
' installation boxes enable two follow-up boxes through one shared handler, and the
' walking-surface box is enabled from a flag on the parent section 74 record.
Option Explicit On
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_2_1
    Inherits ctrCompilazioneBase

    Private chkNonEspostoUrti As CompilaCheckBox
    Private chkPassaggioPerimetro As CompilaCheckBox
    ''' <summary>
    ''' WithEvents so both boxes feed the shared CheckedChanged handler that enables
    ''' chkRaggiungibili and chkEvitaFormazioneSaccheGas.
    ''' </summary>
    Private WithEvents chkInstallazioneParete As CompilaCheckBox
    Private WithEvents chkInstallazionePavimento As CompilaCheckBox
    Private chkRaggiungibili As CompilaCheckBox
    Private chkEvitaFormazioneSaccheGas As CompilaCheckBox
    Private chkRaggiungibileConStrutture As CompilaCheckBox
    Private chkPianoSenzaAvvallamenti As CompilaCheckBox

    Private derogaNonEspostoUrti As ctrDeroga
    Private derogaRaggiungibileConStrutture As ctrDeroga
    Private derogaPianoSenzaAvvallamenti As ctrDeroga

    Dim Sezione As CompilazioneSezione74_2_1

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Builds the boxes in display order; the three passed to Aggiungi together with a ctrDeroga
    ''' are the ones whose derogations ReLoad later loads.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        chkNonEspostoUrti = New CompilaCheckBox(False)
        chkNonEspostoUrti.Testo = "Apparecchi installati per non essere esposti ad urti o manomissioni"
        derogaNonEspostoUrti = New ctrDeroga
        Aggiungi(chkNonEspostoUrti, derogaNonEspostoUrti)
        chkPassaggioPerimetro = New CompilaCheckBox
        chkPassaggioPerimetro.Testo = "Lungo il perimetro dell’apparecchio passano canali da fumo, condotte aerotermiche, tubazioni dell’acqua, gas, vapore o cavi elettrici a servizio dell’apparecchio"
        Aggiungi(chkPassaggioPerimetro)
        chkInstallazioneParete = New CompilaCheckBox
        chkInstallazioneParete.Testo = "Installazione a parete degli apparecchi"
        Aggiungi(chkInstallazioneParete)
        chkInstallazionePavimento = New CompilaCheckBox
        chkInstallazionePavimento.Testo = "Installazione a pavimento degli apparecchi"
        Aggiungi(chkInstallazionePavimento)
        chkRaggiungibili = New CompilaCheckBox
        chkRaggiungibili.Testo = "Tutti i dispositivi di sicurezza e di controllo sono facilmente raggiungibili"
        ' Starts disabled; only the wall and floor handler can enable this box and the next one.
        chkRaggiungibili.Enabled = False
        Aggiungi(chkRaggiungibili)
        chkEvitaFormazioneSaccheGas = New CompilaCheckBox
        chkEvitaFormazioneSaccheGas.Testo = "Il posizionamento dei componenti evita la formazione di sacche di gas"
        chkEvitaFormazioneSaccheGas.Enabled = False
        Aggiungi(chkEvitaFormazioneSaccheGas)
        chkRaggiungibileConStrutture = New CompilaCheckBox(False)
        chkRaggiungibileConStrutture.Testo = "La quota di installazione degli apparecchi è raggiungibile con strutture verticali fisse o con l’uso di apparecchi mobili di sollevamento"
        derogaRaggiungibileConStrutture = New ctrDeroga
        Aggiungi(chkRaggiungibileConStrutture, derogaRaggiungibileConStrutture)
        chkPianoSenzaAvvallamenti = New CompilaCheckBox(False)
        chkPianoSenzaAvvallamenti.Testo = "Luoghi di installazione fuori terra con piano di calpestio senza avvallamenti o affossamenti"
        derogaPianoSenzaAvvallamenti = New ctrDeroga
        Aggiungi(chkPianoSenzaAvvallamenti, derogaPianoSenzaAvvallamenti)
    End Sub
    ''' <summary>
    ''' The base-typed section is narrowed implicitly to CompilazioneSezione74_2_1, so a section of
    ''' another type raises an InvalidCastException here.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione

    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ' The cast assumes the practice's current section is a CompilazioneSezione74; the box is
        ' usable only when its DensitàGasSuperiore08 flag converts to True.
        chkPianoSenzaAvvallamenti.Enabled = CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).DensitàGasSuperiore08
        ScriviCampiNelControllo()
        ' The first argument is this control's section code and the second selects the item each
        ' derogation belongs to.
        derogaNonEspostoUrti.New_Load("2.1", "2")
        derogaRaggiungibileConStrutture.New_Load("2.1", "6")
        derogaPianoSenzaAvvallamenti.New_Load("2.1", "7")
    End Sub
    ''' <summary>
    ''' Copies the boxes into Sezione first so the base check works on the values currently shown.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function
    ''' <summary>
    ''' Adds nothing to the base save; the copy from the boxes into Sezione happens in Controlla,
    ''' not here.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub
    Private Sub ScriviCampiNelControllo()
        ' With On Error Resume Next a failing line, for example when Sezione is Nothing, is
        ' skipped and that checkbox keeps its previous state.
        On Error Resume Next
        Dim tmp As CompilazioneSezione74_2_1 = Sezione
        chkNonEspostoUrti.Checked = tmp.NonEspostoUrti
        chkPassaggioPerimetro.Checked = tmp.PassaggioPerimetro
        chkInstallazioneParete.Checked = tmp.InstallazioneParete
        chkInstallazionePavimento.Checked = tmp.InstallazionePavimento
        chkRaggiungibili.Checked = tmp.Raggiungibili
        chkEvitaFormazioneSaccheGas.Checked = tmp.EvitaFormazioneSaccheGas
        chkRaggiungibileConStrutture.Checked = tmp.RaggiungibileConStrutture
        chkPianoSenzaAvvallamenti.Checked = tmp.PianoSenzaAvvallamenti

        tmp = Nothing
    End Sub
    Private Sub LeggiCampiDalControllo()
        ' The same line-by-line skipping means a Nothing Sezione raises no exception and nothing
        ' is written.
        On Error Resume Next
        Dim tmp As CompilazioneSezione74_2_1 = Sezione
        tmp.NonEspostoUrti = chkNonEspostoUrti.Checked
        tmp.PassaggioPerimetro = chkPassaggioPerimetro.Checked
        tmp.InstallazioneParete = chkInstallazioneParete.Checked
        tmp.InstallazionePavimento = chkInstallazionePavimento.Checked
        tmp.Raggiungibili = chkRaggiungibili.Checked
        tmp.EvitaFormazioneSaccheGas = chkEvitaFormazioneSaccheGas.Checked
        tmp.RaggiungibileConStrutture = chkRaggiungibileConStrutture.Checked
        tmp.PianoSenzaAvvallamenti = chkPianoSenzaAvvallamenti.Checked
        tmp = Nothing
    End Sub
    Private Sub chkInstallazioneParete_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInstallazioneParete.CheckedChanged, chkInstallazionePavimento.CheckedChanged
        If chkInstallazioneParete.Checked Is Nothing AndAlso chkInstallazionePavimento.Checked Is Nothing Then
            chkRaggiungibili.Enabled = False
            chkEvitaFormazioneSaccheGas.Enabled = False
        Else
            ' VB's If operator takes the False branch for a Nothing condition, so an unanswered
            ' box counts as unchecked; for example Parete True with Pavimento Nothing enables both
            ' follow-ups, while Parete False with Pavimento Nothing disables them.
            chkRaggiungibili.Enabled = If(chkInstallazioneParete.Checked, True, False) OrElse If(chkInstallazionePavimento.Checked, True, False)
            chkEvitaFormazioneSaccheGas.Enabled = If(chkInstallazioneParete.Checked, True, False) OrElse If(chkInstallazionePavimento.Checked, True, False)
        End If
    End Sub
End Class
