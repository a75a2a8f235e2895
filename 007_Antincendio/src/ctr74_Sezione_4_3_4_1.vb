' Edits four yes/no requirements on the ventilation opening, each paired with a derogation
' control: enlarged area, extension along the outer wall, reaching the ceiling, and two thirds at
' floor level. Init_Controllo builds the pairs, and SettaSezione keeps the section object being
' compiled. ReLoad enables the ceiling and floor checks from the practice's gas density flags,
' copies the stored values into the boxes and binds each derogation to its item code. Controlla
' copies the boxes back into the section before the base check runs.
Imports TERMOLOG.Archivi

Public Class ctr74_Sezione_4_3_4_1
    '##### SEZIONE 4.3.4.1

#Region "INIT CONTROLLO"
    '##### INIT CONTROLLO
    '#########################################################################
    Private chkMaggiorata As CompilaCheckBox
    Private chkEstensione As CompilaCheckBox
    Private chkFiloSoffitto As CompilaCheckBox
    Private chkFiloPavimento As CompilaCheckBox
    Private derogaMaggiorata As ctrDeroga
    Private derogaEstensione As ctrDeroga
    Private derogaFiloSoffitto As ctrDeroga
    Private derogaFiloPavimento As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' Each check box is created, labelled and then passed to Aggiungi together with its
        ' derogation control, so the four pairs are added in this order.
        Me.chkMaggiorata = New CompilaCheckBox
        Me.chkMaggiorata.Testo = "Superficie di aerazione deve essere aumentata del 50% rispetto ai valori minimi"

        Me.derogaMaggiorata = New ctrDeroga
        Me.Aggiungi(Me.chkMaggiorata, Me.derogaMaggiorata)

        Me.chkEstensione = New CompilaCheckBox
        Me.chkEstensione.Testo = "Estensione della superficie di aerazione lungo almeno il 70% della parete esterna per un'altezza non inferiore a 0,5m"

        Me.derogaEstensione = New ctrDeroga
        Me.Aggiungi(Me.chkEstensione, Me.derogaEstensione)

        Me.chkFiloSoffitto = New CompilaCheckBox
        Me.chkFiloSoffitto.Testo = "Apertura di aerazione si estende al filo del soffitto nella parte più alta della parete esterna"
        ' Starts disabled; ReLoad decides from the gas density whether it can be ticked.
        Me.chkFiloSoffitto.Enabled = False

        Me.derogaFiloSoffitto = New ctrDeroga
        Me.Aggiungi(Me.chkFiloSoffitto, Me.derogaFiloSoffitto)

        Me.chkFiloPavimento = New CompilaCheckBox
        Me.chkFiloPavimento.Testo = "I 2 / 3 della superficie di aerazione sono realizzati a filo pavimento"
        ' Starts disabled like the ceiling box; ReLoad enables it only for gas denser than the 0.8
        ' threshold.
        Me.chkFiloPavimento.Enabled = False

        Me.derogaFiloPavimento = New ctrDeroga
        Me.Aggiungi(Me.chkFiloPavimento, Me.derogaFiloPavimento)

    End Sub

#End Region

#Region "DATI"

    '##### DATI
    '#########################################################################
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_3_4_1
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione

    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' The density flags come from the practice-wide section 74, not from Sezione, so the ceiling
        ' (gas below 0.8) and floor (gas above 0.8) checks are re-enabled or disabled on every reload.
        Me.chkFiloSoffitto.Enabled = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).DensitàGasInferiore08
        Me.chkFiloPavimento.Enabled = CType(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).DensitàGasSuperiore08

        ' The enabled states are set first, and the stored values are then written whatever those
        ' states are.
        Me.ScriviCampiNelControllo()

        Me.derogaMaggiorata.New_Load("4.3.4.1", "1.a")
        Me.derogaEstensione.New_Load("4.3.4.1", "1.b")
        Me.derogaFiloSoffitto.New_Load("4.3.4.1", "2.c")
        Me.derogaFiloPavimento.New_Load("4.3.4.1", "2.d")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Copies the controls into Sezione first, so the section already holds the on-screen
        ' choices when MyBase.Controlla runs.
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With On Error Resume Next, a failing assignment (for example when Sezione is Nothing) is
        ' skipped and the next one is still tried.
        On Error Resume Next

        '############# SEZIONE
        With Me.Sezione
            Me.chkMaggiorata.Checked = .Maggiorata
            Me.chkEstensione.Checked = .Estensione
            Me.chkFiloSoffitto.Checked = .FiloSoffitto
            Me.chkFiloPavimento.Checked = .FiloPavimento

        End With
    End Sub

    ''' <summary>
    ''' The inverse of ScriviCampiNelControllo: the same four flags, copied from the boxes into the
    ''' section.
    ''' </summary>
    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        '############# SEZIONE
        With Me.Sezione
            .Maggiorata = Me.chkMaggiorata.Checked
            .Estensione = Me.chkEstensione.Checked
            .FiloSoffitto = Me.chkFiloSoffitto.Checked
            .FiloPavimento = Me.chkFiloPavimento.Checked

        End With
    End Sub
#End Region

End Class
