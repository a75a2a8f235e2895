Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_3_3_2
    Inherits ctrCompilazioneBase

    'Dichiarazioni delle variabili globali private
    Private txtQuota As CompilaNumero
    Private WithEvents txtPerimetro As CompilaNumero
    Private WithEvents txtLunghezza As CompilaNumero
    Private derogaQuota As ctrDeroga
    Private derogaLunghezza As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_3_2

    Protected Overrides Sub Init_Controllo()

        MyBase.Init_Controllo()

        Me.txtQuota = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, -10.0)
        Me.txtQuota.Testo = "Quota piano calpestio più basso rispetto a piano riferimento (Qpc)"
        Me.txtQuota.UnitàDiMisura = "m"
        ' Lowering the minimum to Single.MinValue lets negative levels below the reference, such
        ' as the -10.0 threshold, be entered.
        Me.txtQuota.ValoreMinimo = Single.MinValue         '[2011/06/16]
        Me.derogaQuota = New ctrDeroga()
        Me.Aggiungi(txtQuota, derogaQuota)

        Me.txtPerimetro = New CompilaNumero
        Me.txtPerimetro.Testo = "Perimetro del locale (Pl)"
        Me.txtPerimetro.UnitàDiMisura = "m"
        Me.Aggiungi(txtPerimetro)

        Me.txtLunghezza = New CompilaNumero
        Me.txtLunghezza.Testo = "Lunghezza parete con estensione maggiore (Lp)"
        Me.txtLunghezza.UnitàDiMisura = "m"
        Me.derogaLunghezza = New ctrDeroga()
        Me.Aggiungi(txtLunghezza, derogaLunghezza)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        Me.derogaQuota.New_Load("3.3.2", "1")
        Me.derogaLunghezza.New_Load("3.3.2", "2")

    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next

        'Se sezione nulla esce
        If Me.Sezione Is Nothing Then Exit Sub

        With Me.Sezione

            Me.txtQuota.Value = .Quota
            Me.txtPerimetro.Value = .Perimetro
            Me.txtLunghezza.Value = .Lunghezza

        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        'Se sezione nulla esce
        If Me.Sezione Is Nothing Then Exit Sub

        With Me.Sezione
            .Quota = Me.txtQuota.Value
            .Perimetro = Me.txtPerimetro.Value
            .Lunghezza = Me.txtLunghezza.Value
        End With

        Dim sezione2 As CompilazioneSezione74_3_3_2_2 = clPratica.Archivio.Sezioni.Find_Codice("3.3.2.2").CompilazioneSezione

        sezione2.Perimetro = Me.txtPerimetro.Value
        sezione2.Lunghezza = Me.txtLunghezza.Value

    End Sub

    Private Sub txtLunghezza_ValueChanged(sender As Object, e As EventArgs) Handles txtPerimetro.ValueChanged, txtLunghezza.ValueChanged
        ' If either value is missing, the message is cleared, the panel is hidden, and no
        ' important-change event is raised.
        If Me.txtLunghezza.Value Is Nothing OrElse Me.txtPerimetro.Value Is Nothing Then
            Me.txtLunghezza.SettaDeroga(String.Empty)
            Me.derogaLunghezza.Visible = False
        Else
            Dim lunghezza As Double = Me.txtLunghezza.Value
            Dim perimetro As Double = Me.txtPerimetro.Value

            ' Example: a perimeter of 20 m gives a limit of 2 m; a length of 1.5 m sets the
            ' message, and 2 m clears it.
            If lunghezza < (0.1 * perimetro) Then
                Me.txtLunghezza.SettaDeroga("La lunghezza minima non deve essere inferiore al 10 % del perimetro")
            Else
                Me.txtLunghezza.SettaDeroga(String.Empty)
                Me.derogaLunghezza.Visible = False
            End If

            ' Raised whenever both values are present, whether or not the check passed.
            RaiseModificaImportante()

        End If
    End Sub

    Private Sub txtLunghezza_Deroga(sender As Object, e As EventArgs) Handles txtLunghezza.Deroga
        Me.derogaLunghezza.Visible = True
    End Sub

End Class
