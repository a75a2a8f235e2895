''' <summary>
''' Presents four parking-area checkboxes, each paired with a ctrDeroga control, and keeps them in
''' step with a CompilazioneSezione75_6_5_5_old object. The call order matches the sixteen-item
''' section: the section object is stored, ReLoad fills the checkboxes and loads the derogations
''' under "V.6.5.5", and Controlla writes the checkbox states back before the base check. Registra
''' only calls the base.
''' </summary>
Public Class ctr75_Sezione_6_5_5_old
    Inherits ctrCompilazioneBase

    'Controlli
    Private chkSegnaletica, chkGPL6m, chkGPL, chkGestione As CompilaCheckBox

    'Deroghe
    Private derogaSegnaletica, derogaGPL6m, derogaGPL, derogaGestione As ctrDeroga

    'Campi della sezione
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_5_old

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkSegnaletica = New CompilaCheckBox(False)
        chkSegnaletica.Testo = "Nelle autorimesse è installata la segnaletica riferita ai divieti e alle limitazione di esercizio"
        derogaSegnaletica = New ctrDeroga
        Aggiungi(chkSegnaletica, derogaSegnaletica)

        chkGPL6m = New CompilaCheckBox(False)
        chkGPL6m.Testo = "Il parcamento degli autoveicoli alimentati a GPL con impianto dotato di sistema di sicurezza conforme al regolamento ECE/ONU 67-01 è consentito esclusivamente nei piani fuori terra e nei piani interrati, non oltre la quota -6 m"
        derogaGPL6m = New ctrDeroga
        Aggiungi(chkGPL6m, derogaGPL6m)

        chkGPL = New CompilaCheckBox(False)
        chkGPL.Testo = "Il parcamento di autoveicoli alimentati a gas GPL privi di sistema di sicurezza conforme al regolamento ECE/ONU 67-01 è consentito soltanto nei piani fuori terra non comunicanti con piani interrati"
        derogaGPL = New ctrDeroga
        Aggiungi(chkGPL, derogaGPL)

        chkGestione = New CompilaCheckBox(False)
        chkGestione.Testo = "La gestione della sicurezza prevede la determinazione delle aree di sosta, del numero e della tipologia dei veicoli"
        derogaGestione = New ctrDeroga
        Aggiungi(chkGestione, derogaGestione)
    End Sub

    ''' <summary>
    ''' An argument of any type other than CompilazioneSezione75_6_5_5_old raises
    ''' InvalidCastException on this conversion.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        'Scrive nel controllo i dati memorizzati in registro
        Me.ScriviCampiNelControllo()

        ' The item codes are 1, 4, 5 and 6 in checkbox order, so this section uses no derogation
        ' under codes 2 or 3.
        derogaSegnaletica.New_Load("V.6.5.5", "1")
        derogaGPL6m.New_Load("V.6.5.5", "4")
        derogaGPL.New_Load("V.6.5.5", "5")
        derogaGestione.New_Load("V.6.5.5", "6")
    End Sub

    ''' <summary>
    ''' The four fields are updated before the base check, whatever result it returns.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean

        'Prende i valori dei campi dal controllo
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla()

    End Function

    Public Overrides Sub Registra()

        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()

        ' A failing line, such as one where Sezione is Nothing, is skipped, and the checkbox keeps
        ' its earlier state.
        On Error Resume Next

        Dim Obj As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_5_old = Sezione

        chkSegnaletica.Checked = Obj.Segnaletica

        chkGPL6m.Checked = Obj.GPL6m
        chkGPL.Checked = Obj.GPL
        chkGestione.Checked = Obj.Gestione

        Obj = Nothing

    End Sub

    Private Sub LeggiCampiDalControllo()

        ' If a write fails it is skipped without error, so the remaining fields are still copied.
        On Error Resume Next

        Dim Obj As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_5_5_old = Sezione

        Obj.Segnaletica = chkSegnaletica.Checked()

        Obj.GPL6m = chkGPL6m.Checked()
        Obj.GPL = chkGPL.Checked()
        Obj.Gestione = chkGestione.Checked()

        Obj = Nothing

    End Sub

End Class
