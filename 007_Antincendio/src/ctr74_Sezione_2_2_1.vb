' Edits the section on gas, vapours or dust that may cause fire or explosion, where one tri-state
' answer decides which of two follow-up branches can be filled in. A true answer enables the
' explosive-atmosphere, hazardous-zone and suitable-appliance boxes, and their combined answer
' fills the first installation box. A false answer enables the safety-distance box instead, and
' that box is copied into the second installation box. Both installation boxes start disabled and
' are paired with deroga panels. ReLoad writes the record into the boxes and Controlla reads them
' back before the base check.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_2_2_1
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' WithEvents is declared only on the boxes whose CheckedChanged drives the enabling and
    ''' derived values below.
    ''' </summary>
    Private WithEvents chkFormazioneGasEsplosioni As CompilaCheckBox
    Private WithEvents chkAtmosfereEsplosive As CompilaCheckBox
    Private WithEvents chkZonePericolose As CompilaCheckBox
    Private WithEvents chkApparecchiDlgs85 As CompilaCheckBox
    Private chkInstallazioneDispositiviSI As CompilaCheckBox
    Private WithEvents chkDistanzeSicurezza As CompilaCheckBox
    Private chkInstallazioneDispositiviNO As CompilaCheckBox

    Private derogaInstallazioneDispositiviSI As ctrDeroga
    Private derogaInstallazioneDispositiviNO As ctrDeroga

    ''' <summary>
    ''' Typed section record shared by the write and read routines.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_2_2_1

    Public Sub New()
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkFormazioneGasEsplosioni = New CompilaCheckBox()
        chkFormazioneGasEsplosioni.Testo = "Le lavorazioni comportano la formazione di gas, vapori e/o polveri suscettibili di dare luogo ad incendi e/o esplosioni"
        Aggiungi(chkFormazioneGasEsplosioni)

        chkAtmosfereEsplosive = New CompilaCheckBox()
        chkAtmosfereEsplosive.Testo = "Valutazione del rischio di formazione di atmosfere esplosive"
        chkAtmosfereEsplosive.Enabled = False
        Aggiungi(chkAtmosfereEsplosive)

        chkZonePericolose = New CompilaCheckBox()
        chkZonePericolose.Testo = "Individuazione delle zone classificate pericolose ai fini della formazione di atmosfere potenzialmente esplosive in presenza di gas e o di polveri combustibili e dell'estensione dei relativi volumi nell’ambiente di lavoro"
        chkZonePericolose.Enabled = False
        Aggiungi(chkZonePericolose)

        chkApparecchiDlgs85 = New CompilaCheckBox()
        chkApparecchiDlgs85.Testo = "Apparecchi idonei ai sensi del d.lgs 85/2016"
        chkApparecchiDlgs85.Enabled = False
        Aggiungi(chkApparecchiDlgs85)

        ' Starts disabled and marked as pre-filled; chk2_CheckedChanged sets its value whenever
        ' any of the three assessment boxes changes.
        chkInstallazioneDispositiviSI = New CompilaCheckBox(False)
        chkInstallazioneDispositiviSI.Testo = "Possibilità di installare i dispositivi"
        chkInstallazioneDispositiviSI.Enabled = False
        chkInstallazioneDispositiviSI.Precompilato = True
        derogaInstallazioneDispositiviSI = New ctrDeroga
        Aggiungi(chkInstallazioneDispositiviSI, derogaInstallazioneDispositiviSI)

        chkDistanzeSicurezza = New CompilaCheckBox()
        chkDistanzeSicurezza.Testo = "Apparecchi a gas installati ad opportune distanze di sicurezza dalle superfici esterne dei volumi e/o dell'inviluppo delle zone classificate pericolose"
        chkDistanzeSicurezza.Enabled = False
        Aggiungi(chkDistanzeSicurezza)

        chkInstallazioneDispositiviNO = New CompilaCheckBox(False)
        chkInstallazioneDispositiviNO.Testo = "Possibilità di installare i dispositivi"
        chkInstallazioneDispositiviNO.Enabled = False
        chkInstallazioneDispositiviNO.Precompilato = True
        derogaInstallazioneDispositiviNO = New ctrDeroga
        Aggiungi(chkInstallazioneDispositiviNO, derogaInstallazioneDispositiviNO)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        ' Item ids 2 and 3 tie each panel to its own branch of the section.
        derogaInstallazioneDispositiviSI.New_Load("2.2.1", "2")
        derogaInstallazioneDispositiviNO.New_Load("2.2.1", "3")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Inputs are copied into the record first, so the base check sees the current answers.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next

        With Sezione
            ' Boxes are written in declaration order, so the stored installation values come after
            ' the boxes they derive from and override anything a handler computes meanwhile.
            chkFormazioneGasEsplosioni.Checked = .FormazioneGasEsplosioni
            chkAtmosfereEsplosive.Checked = .AtmosfereEsplosive
            chkZonePericolose.Checked = .ZonePericolose
            chkApparecchiDlgs85.Checked = .ApparecchiDlgs85
            chkInstallazioneDispositiviSI.Checked = .InstallazioneDispositiviSI
            chkDistanzeSicurezza.Checked = .DistanzeSicurezza
            chkInstallazioneDispositiviNO.Checked = .InstallazioneDispositiviNO
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .FormazioneGasEsplosioni = chkFormazioneGasEsplosioni.Checked
            .AtmosfereEsplosive = chkAtmosfereEsplosive.Checked
            .ZonePericolose = chkZonePericolose.Checked
            .ApparecchiDlgs85 = chkApparecchiDlgs85.Checked
            ' Values of disabled boxes are saved as well, so the inactive branch keeps whatever it
            ' held.
            .InstallazioneDispositiviSI = chkInstallazioneDispositiviSI.Checked
            .DistanzeSicurezza = chkDistanzeSicurezza.Checked
            .InstallazioneDispositiviNO = chkInstallazioneDispositiviNO.Checked
        End With
    End Sub

    Private Sub chkFormazioneGasEsplosioni_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFormazioneGasEsplosioni.CheckedChanged
        ' An unanswered main question locks both branches.
        If chkFormazioneGasEsplosioni.Checked Is Nothing Then
            chkAtmosfereEsplosive.Enabled = False
            chkZonePericolose.Enabled = False
            chkApparecchiDlgs85.Enabled = False
            chkInstallazioneDispositiviSI.Enabled = False
            chkDistanzeSicurezza.Enabled = False
            chkInstallazioneDispositiviNO.Enabled = False
        Else
            ' True enables the first four boxes and disables the last two, and False does the
            ' reverse, so only one branch is open at a time.
            chkAtmosfereEsplosive.Enabled = chkFormazioneGasEsplosioni.Checked.Value
            chkZonePericolose.Enabled = chkFormazioneGasEsplosioni.Checked.Value
            chkApparecchiDlgs85.Enabled = chkFormazioneGasEsplosioni.Checked.Value
            chkInstallazioneDispositiviSI.Enabled = chkFormazioneGasEsplosioni.Checked.Value
            chkDistanzeSicurezza.Enabled = Not chkFormazioneGasEsplosioni.Checked.Value
            chkInstallazioneDispositiviNO.Enabled = Not chkFormazioneGasEsplosioni.Checked.Value
        End If
    End Sub

    Private Sub chk2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAtmosfereEsplosive.CheckedChanged, chkZonePericolose.CheckedChanged, chkApparecchiDlgs85.CheckedChanged
        ' Any unanswered box leaves the result unanswered too.
        If chkAtmosfereEsplosive.Checked Is Nothing OrElse chkZonePericolose.Checked Is Nothing OrElse chkApparecchiDlgs85.Checked Is Nothing Then
            chkInstallazioneDispositiviSI.Checked = Nothing
        Else
            ' Example: True, True, False gives False; only three True answers give True.
            chkInstallazioneDispositiviSI.Checked = (chkAtmosfereEsplosive.Checked.Value AndAlso chkZonePericolose.Checked.Value AndAlso chkApparecchiDlgs85.Checked.Value)
        End If
    End Sub

    Private Sub chkDistanzeSicurezza_CheckedChanged(sender As Object, e As EventArgs) Handles chkDistanzeSicurezza.CheckedChanged
        ' The nullable value is copied as is, so an unanswered distance box also leaves this
        ' installation box unanswered.
        chkInstallazioneDispositiviNO.Checked = chkDistanzeSicurezza.Checked
    End Sub
End Class
