''' <summary>
''' Edits a section cast to CompilazioneSezione74_3_3_2 that holds a floor quota, the room perimeter
''' and the longest wall length, with deroga panels on the quota and the length. ReLoad and
''' Controlla move values between Sezione and the fields. A shared handler on perimeter and length
''' checks the length against 15% of the perimeter and sets or clears the length's deroga message.
''' The length panel is shown by the Deroga event, and the handler hides it when the rule is met or
''' a value is missing.
''' </summary>
Public Class ctr74_Sezione_7_3_2
    Inherits ctrCompilazioneBase

    Private txtQuota As CompilaNumero
    Private WithEvents txtPerimetro As CompilaNumero
    Private WithEvents txtLunghezza As CompilaNumero

    Private derogaQuota As ctrDeroga
    Private derogaLunghezza As ctrDeroga

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_3_2

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        txtQuota = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, New Single() {-5.0F})
        txtQuota.Testo = "Quota piano calpestio più basso rispetto a piano riferimento (Qpc)"
        txtQuota.UnitàDiMisura = "m"
        ' Lowers the accepted minimum to the smallest Single, so negative quotas are not ruled out
        ' by the range.
        txtQuota.ValoreMinimo = Single.MinValue
        derogaQuota = New ctrDeroga()
        Me.Aggiungi(txtQuota, derogaQuota)

        txtPerimetro = New CompilaNumero()
        txtPerimetro.Testo = "Perimetro del locale (Pl)"
        txtPerimetro.UnitàDiMisura = "m"
        Me.Aggiungi(txtPerimetro)

        txtLunghezza = New CompilaNumero()
        txtLunghezza.Testo = "Lunghezza parete con estensione maggiore (Lp)"
        txtLunghezza.UnitàDiMisura = "m"
        derogaLunghezza = New ctrDeroga()
        Me.Aggiungi(txtLunghezza, derogaLunghezza)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = DirectCast(SezioneInCompilazione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_3_3_2)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        Me.ScriviCampiNelControllo()

        Me.derogaQuota.New_Load("7.3.2", "1")
        Me.derogaLunghezza.New_Load("7.3.2", "2")
    End Sub

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Sezione
            Me.txtQuota.Value = .Quota
            Me.txtPerimetro.Value = .Perimetro
            Me.txtLunghezza.Value = .Lunghezza
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .Quota = Me.txtQuota.Value
            .Perimetro = Me.txtPerimetro.Value
            .Lunghezza = Me.txtLunghezza.Value
        End With
    End Sub

    ''' <summary>
    ''' Runs on changes to either field, so editing the perimeter also rechecks the length.
    ''' </summary>
    Private Sub txtLunghezza_ValueChanged(sender As Object, e As EventArgs) Handles txtLunghezza.ValueChanged, txtPerimetro.ValueChanged
        ' If either value is empty, the rule cannot be evaluated, so the message is cleared and
        ' the panel hidden.
        If Not Me.txtLunghezza.Value.HasValue OrElse Not Me.txtPerimetro.Value.HasValue Then
            Me.txtLunghezza.SettaDeroga(String.Empty)
            Me.derogaLunghezza.Visible = False
            Return
        End If
        Dim lunghezza As Double = Me.txtLunghezza.Value.Value
        Dim perimetro As Double = Me.txtPerimetro.Value.Value

        ' For example, perimetro 40 gives a limit of 6: lunghezza 5 sets the message, while
        ' lunghezza 6 or 7 clears it.
        If lunghezza < (0.15 * perimetro) Then
            Me.txtLunghezza.SettaDeroga("La lunghezza minima non deve essere inferiore al 15 % del perimetro")
        Else
            Me.txtLunghezza.SettaDeroga(String.Empty)
            Me.derogaLunghezza.Visible = False
        End If
    End Sub

    Private Sub txtLunghezza_Deroga(sender As Object, e As EventArgs) Handles txtLunghezza.Deroga
        ' This event is the only place that shows the panel; the ValueChanged handler above hides
        ' it again.
        Me.derogaLunghezza.Visible = True
    End Sub
End Class
