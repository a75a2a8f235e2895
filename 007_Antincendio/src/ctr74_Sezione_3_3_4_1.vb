Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_3_3_4_1
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' Record bound by SettaSezione and used by both copy helpers; while it is Nothing they copy
    ''' nothing, because every failing line is skipped.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_3_3_4_1

#Region " Campi controllo "

    Private chkMaggiorata As CompilaCheckBox
    Private chkEstensione As CompilaCheckBox
    Private chkFiloSoffitto As CompilaCheckBox
    Private chkFiloPavimento As CompilaCheckBox

#End Region

#Region " Deroghe "

    Private derogaMaggiorata As ctrDeroga
    Private derogaEstensione As ctrDeroga
    Private derogaFiloSoffitto As ctrDeroga
    Private derogaFiloPavimento As ctrDeroga

#End Region

#Region " Init "

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.chkMaggiorata = New CompilaCheckBox(False)
        Me.chkMaggiorata.Testo = "Superficie di aerazione deve essere aumentata del 50% rispetto ai valori minimi"
        Me.derogaMaggiorata = New ctrDeroga
        Me.Aggiungi(Me.chkMaggiorata, Me.derogaMaggiorata)

        Me.chkEstensione = New CompilaCheckBox(False)
        Me.chkEstensione.Testo = "Estensione della superficie di aerazione lungo almeno il 70% della parete esterna per un'altezza non inferiore a 0,5m"
        Me.derogaEstensione = New ctrDeroga
        Me.Aggiungi(Me.chkEstensione, Me.derogaEstensione)

        Me.chkFiloSoffitto = New CompilaCheckBox(False)
        Me.chkFiloSoffitto.Testo = "Apertura di aerazione si estende al filo del soffitto nella parte più alta della parete esterna"
        ' Starts disabled, like the floor item below; ReLoad decides on every load whether each
        ' can be used.
        Me.chkFiloSoffitto.Enabled = False
        Me.derogaFiloSoffitto = New ctrDeroga
        Me.Aggiungi(Me.chkFiloSoffitto, Me.derogaFiloSoffitto)

        Me.chkFiloPavimento = New CompilaCheckBox(False)
        Me.chkFiloPavimento.Testo = "I 2 / 3 della superficie di aerazione sono realizzati a filo pavimento"
        Me.chkFiloPavimento.Enabled = False
        Me.derogaFiloPavimento = New ctrDeroga
        Me.Aggiungi(Me.chkFiloPavimento, Me.derogaFiloPavimento)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        ' DirectCast throws InvalidCastException if the section passed in is of another type.
        Me.Sezione = DirectCast(SezioneInCompilazione, CompilazioneSezione74_3_3_4_1)
    End Sub

#End Region

#Region " Load "

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' The ceiling item follows DensitàGasInferiore08 and the floor item DensitàGasSuperiore08 on
        ' the main record (an unanswered density enables neither); both are recomputed on every
        ' reload. The cast throws if the main record is not a CompilazioneSezione74.
        Me.chkFiloSoffitto.Enabled = DirectCast(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).DensitàGasInferiore08
        Me.chkFiloPavimento.Enabled = DirectCast(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).DensitàGasSuperiore08

        ' Runs after enablement is set, so a disabled item still shows its stored value.
        Me.ScriviCampiNelControllo()

        ' Each deroga is loaded with the section code and its item label: 1.a and 1.b for the
        ' first two items, 2.c and 2.d for the ceiling and floor items.
        Me.derogaMaggiorata.New_Load("3.3.4.1", "1.a")
        Me.derogaEstensione.New_Load("3.3.4.1", "1.b")
        Me.derogaFiloSoffitto.New_Load("3.3.4.1", "2.c")
        Me.derogaFiloPavimento.New_Load("3.3.4.1", "2.d")
    End Sub

#End Region

#Region " Controlla "

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        ' The boxes are copied into the record first, so the record matches the screen when the
        ' base check runs; And True leaves the base result unchanged.
        Return MyBase.Controlla And True
    End Function

#End Region

#Region " Registra "

    Public Overrides Sub Registra()
        ' Reads nothing from the controls itself, so the record holds the on-screen values only
        ' after Controlla has run.
        MyBase.Registra()

    End Sub

#End Region

    Private Sub ScriviCampiNelControllo()
        ' With Resume Next, a failing assignment is skipped and the remaining ones still run.
        On Error Resume Next

        With Me.Sezione
            Me.chkMaggiorata.Checked = .Maggiorata
            Me.chkEstensione.Checked = .Estensione
            Me.chkFiloSoffitto.Checked = .FiloSoffitto
            Me.chkFiloPavimento.Checked = .FiloPavimento
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Me.Sezione
            .Maggiorata = Me.chkMaggiorata.Checked
            .Estensione = Me.chkEstensione.Checked
            .FiloSoffitto = Me.chkFiloSoffitto.Checked
            .FiloPavimento = Me.chkFiloPavimento.Checked
        End With
    End Sub

End Class
