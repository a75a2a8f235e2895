' Edits a section of five check boxes covering evacuation routes, automatic gas cut-off,
' controlled ventilation, and a detection system driving a valve and alarms. Four of the boxes are
' paired with their own derogation panel. ReLoad copies the stored section into the boxes and then
' loads each panel with section 7.3.7 and its item key. Controlla reads the boxes back into the
' section before the base validation. If SettaSezione has not supplied a section, the copies do
' nothing because their errors are skipped.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_3_7
    Inherits ctrCompilazioneBase

#Region " --- C O S T R U T T O R I --- "

    Public Sub New()
        Call MyBase.New()
        Call InitializeComponent()
    End Sub

#End Region

#Region " --- D I C H I A R A Z I O N I --- "

    Private chkLocale As CompilaCheckBox
    Private chkInterruzione As CompilaCheckBox
    Private chkAerazione As CompilaCheckBox
    Private chkImpianto As CompilaCheckBox
    Private chkRilevazione As CompilaCheckBox
    Private derogaLocale As ctrDeroga
    Private derogaInterruzione As ctrDeroga
    Private derogaImpianto As ctrDeroga
    Private derogaRilevazione As ctrDeroga
    Private Sezione As CompilazioneSezione74_7_3_7

#End Region

    Protected Overrides Sub Init_Controllo()
        Call MyBase.Init_Controllo()

        chkLocale = New CompilaCheckBox(False)
        chkLocale.Testo = "Locale servito da vie di circolazione ed uscite che consentono una rapida e sicura evacuazione in caso di emergenza"
        derogaLocale = New ctrDeroga
        Call Aggiungi(chkLocale, derogaLocale)
        '
        chkInterruzione = New CompilaCheckBox(False)
        chkInterruzione.Testo = "Interruzione automatica dell'alimentazione del gas se la portata scende sotto i valori prescritti, con riarmo manuale per la riammissione del gas alle apparecchiature"
        derogaInterruzione = New ctrDeroga
        Call Aggiungi(chkInterruzione, derogaInterruzione)

        ' The ventilation box is the only one built with True and the only one without a
        ' derogation panel, so ReLoad loads four panels, not five.
        chkAerazione = New CompilaCheckBox(True)
        chkAerazione.Testo = "Aerazione tramite aperture di aerazione comandate"
        Call Aggiungi(chkAerazione)

        chkImpianto = New CompilaCheckBox(False)
        chkImpianto.Testo = "Impianto di rivelazione comanda un'elettrovalvola automatica"
        derogaImpianto = New ctrDeroga
        Call Aggiungi(chkImpianto, derogaImpianto)

        chkRilevazione = New CompilaCheckBox(False)
        chkRilevazione.Testo = "Impianto di rivelazione aziona dispositivi di segnalazione  ottici ed acustici"
        derogaRilevazione = New ctrDeroga
        Call Aggiungi(chkRilevazione, derogaRilevazione)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        ' The implicit conversion throws if the section passed in is not a
        ' CompilazioneSezione74_7_3_7.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        Call MyBase.ReLoad()
        ScriviCampiNelControllo()
        ' The item keys follow the order in which the panels were added. The last two use the
        ' sub-items 3.d and 3.e rather than plain numbers, so a new panel needs its own key here.
        derogaLocale.New_Load("7.3.7", "1")
        derogaInterruzione.New_Load("7.3.7", "2")
        derogaImpianto.New_Load("7.3.7", "3.d")
        derogaRilevazione.New_Load("7.3.7", "3.e")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Because errors are skipped, a failing line leaves that box as it was while the remaining
        ' boxes are still filled.
        On Error Resume Next

        With Sezione
            chkLocale.Checked = .Locale
            chkInterruzione.Checked = .Interruzione
            chkAerazione.Checked = .Aerazione
            chkImpianto.Checked = .Impianto
            chkRilevazione.Checked = .Rilevazione
        End With

    End Sub

    Private Sub LeggiCampiDalControllo()
        ' The same skipping applies when reading: a failed assignment leaves the stored value
        ' unchanged and the next field is still read.
        On Error Resume Next

        With Sezione
            .Locale = chkLocale.Checked
            .Interruzione = chkInterruzione.Checked
            .Aerazione = chkAerazione.Checked
            .Impianto = chkImpianto.Checked
            .Rilevazione = chkRilevazione.Checked

        End With

    End Sub
End Class
