' Builds the form for a section on the room's lowest floor level, perimeter and longest wall
' length. The level and the wall length each have a derogation panel. The wall length is checked
' against the perimeter whenever either value changes, and its panel is shown through the field's
' Deroga event. ReLoad copies the section object set by SettaSezione into the fields, and
' Controlla copies the fields back before the base check.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_2_2
    Inherits ctrCompilazioneBase

    Private txtQuota As CompilaNumero
    Private WithEvents txtPerimetro As CompilaNumero
    Private WithEvents txtLunghezza As CompilaNumero
    Private derogaQuota As ctrDeroga
    Private derogaLunghezza As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_3_2

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        txtQuota = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, -5)
        txtQuota.Testo = "Quota piano calpestio più basso rispetto a piano riferimento (Qpc)"
        txtQuota.UnitàDiMisura = "m"

        ' Lowers the minimum to Single.MinValue so levels below the reference plane, such as the
        ' -5 passed above, can be entered.
        txtQuota.ValoreMinimo = Single.MinValue
        derogaQuota = New ctrDeroga
        Aggiungi(txtQuota, derogaQuota)

        txtPerimetro = New CompilaNumero
        txtPerimetro.Testo = "Perimetro del locale (Pl)"
        txtPerimetro.UnitàDiMisura = "m"
        Aggiungi(txtPerimetro)

        txtLunghezza = New CompilaNumero
        txtLunghezza.Testo = "Lunghezza parete con estensione maggiore (Lp)"
        txtLunghezza.UnitàDiMisura = "m"
        derogaLunghezza = New ctrDeroga
        Aggiungi(txtLunghezza, derogaLunghezza)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaQuota.New_Load("7.2.2", "1")
        derogaLunghezza.New_Load("7.2.2", "2")
    End Sub

    ''' <summary>
    ''' Da il via alla fase di controllo della sezione
    ''' </summary>
    ''' <returns>FALSE se il controllo non da errori, TRUE altrimenti</returns>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Sezione
            txtQuota.Value = .Quota
            txtPerimetro.Value = .Perimetro
            txtLunghezza.Value = .Lunghezza
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .Quota = txtQuota.Value
            .Perimetro = txtPerimetro.Value
            .Lunghezza = txtLunghezza.Value

        End With
    End Sub

    Private Sub txtLunghezza_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLunghezza.ValueChanged, txtPerimetro.ValueChanged

        ' With either value empty the rule can't be evaluated, so any earlier message is cleared
        ' and the panel is hidden.
        If txtLunghezza.Value Is Nothing OrElse txtPerimetro.Value Is Nothing Then
            txtLunghezza.SettaDeroga(String.Empty)
            derogaLunghezza.Visible = False
        Else
            Dim Lunghezza As Double = txtLunghezza.Value
            Dim Perimetro As Double = txtPerimetro.Value
            ' Wall length must be at least 15% of the perimeter. With Pl = 40 m the limit is 6 m,
            ' so Lp = 5 sets the message, while Lp = 6 clears it and hides the panel.
            If Lunghezza < (0.15) * Perimetro Then
                txtLunghezza.SettaDeroga("La lunghezza minima non deve essere inferiore al 15 % del perimetro")
            Else
                txtLunghezza.SettaDeroga(String.Empty)
                derogaLunghezza.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the only code here that shows the length derogation panel; the value-change branches
    ''' above only hide it.
    ''' </summary>
    Private Sub txtLunghezza_Deroga(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLunghezza.Deroga
        derogaLunghezza.Visible = True
    End Sub


End Class
