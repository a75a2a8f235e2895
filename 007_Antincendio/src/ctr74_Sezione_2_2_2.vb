' Edits the section on installation in crowded places. A tri-state answer to that question enables
' the explosive-atmosphere box and the installation box. The explosive-atmosphere answer is then
' copied into the installation box, which has its own deroga panel. ReLoad fills the boxes from
' the record and loads the panel, and Controlla writes them back before the base check.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_2_2_2
    Inherits ctrCompilazioneBase

    Private WithEvents chkLuoghiAffollati As CompilaCheckBox
    Private WithEvents chkAtmosfereEsplosive As CompilaCheckBox
    ''' <summary>
    ''' Declared without WithEvents because this box only receives values, from
    ''' chkAtmosfereEsplosive_CheckedChanged.
    ''' </summary>
    Private chkInstallazioneDispositivi As CompilaCheckBox

    Private derogaInstallazioneDispositivi As ctrDeroga

    Private Sezione As CompilazioneSezione74_2_2_2

    Public Sub New()
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkLuoghiAffollati = New CompilaCheckBox()
        chkLuoghiAffollati.Testo = "Installazione in luoghi soggetti ad affollamento di persone"
        Aggiungi(chkLuoghiAffollati)

        chkAtmosfereEsplosive = New CompilaCheckBox()
        chkAtmosfereEsplosive.Testo = "Valutazione del rischio di formazione di atmosfere esplosive"
        chkAtmosfereEsplosive.Enabled = False
        Aggiungi(chkAtmosfereEsplosive)

        chkInstallazioneDispositivi = New CompilaCheckBox(False)
        chkInstallazioneDispositivi.Testo = "Possibilità di installare i dispositivi"
        chkInstallazioneDispositivi.Enabled = False
        chkInstallazioneDispositivi.Precompilato = True
        derogaInstallazioneDispositivi = New ctrDeroga
        Aggiungi(chkInstallazioneDispositivi, derogaInstallazioneDispositivi)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()
        derogaInstallazioneDispositivi.New_Load("2.2.2", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean

        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()

        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With Resume Next a failure on one box does not stop the others from being filled.
        On Error Resume Next

        With Sezione
            chkLuoghiAffollati.Checked = .LuoghiAffollati
            chkAtmosfereEsplosive.Checked = .AtmosfereEsplosive
            chkInstallazioneDispositivi.Checked = .InstallazioneDispositivi
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            ' Disabled boxes are saved too, so clearing the first answer does not erase the other
            ' two.
            .LuoghiAffollati = chkLuoghiAffollati.Checked
            .AtmosfereEsplosive = chkAtmosfereEsplosive.Checked
            .InstallazioneDispositivi = chkInstallazioneDispositivi.Checked
        End With
    End Sub

    Private Sub chkLuoghiAffollati_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLuoghiAffollati.CheckedChanged
        ' An unanswered question locks both dependent boxes; otherwise both follow the answer,
        ' enabled on True and disabled on False.
        If chkLuoghiAffollati.Checked Is Nothing Then
            chkAtmosfereEsplosive.Enabled = False
            chkInstallazioneDispositivi.Enabled = False
        Else
            chkAtmosfereEsplosive.Enabled = chkLuoghiAffollati.Checked.Value
            chkInstallazioneDispositivi.Enabled = chkLuoghiAffollati.Checked.Value
        End If
    End Sub

    Private Sub chkAtmosfereEsplosive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAtmosfereEsplosive.CheckedChanged
        ' Nullable copy: an unanswered explosive-atmosphere box leaves the installation answer
        ' unanswered too, and True or False pass straight through.
        chkInstallazioneDispositivi.Checked = chkAtmosfereEsplosive.Checked
    End Sub

End Class
