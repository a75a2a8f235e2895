' Form control for one compilation section that edits the room perimeter (Pl) and the length of
' its longest wall (Lp), both in metres, and mirrors them into the section object held in Sezione.
' ReLoad writes the stored values into the fields and then loads the derogation panel. Controlla
' copies the fields back into the section before the base check runs. Any change to either number
' re-evaluates the 15 percent rule, which sets or clears the message on the length field.
Imports TERMOLOG

Public Class ctr74_Sezione_4_4_2
    Inherits ctrCompilazioneBase

    Private WithEvents txtPerimetro As CompilaNumero
    Private WithEvents txtLunghezza As CompilaNumero
    Private derogaLunghezza As ctrDeroga

    Private Sezione As Archivi.Antincendio.CompilazioneSezione74_4_4_2

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        txtPerimetro = New CompilaNumero
        txtPerimetro.Testo = "Perimetro del locale (Pl)"
        txtPerimetro.UnitàDiMisura = "m"
        Me.Aggiungi(txtPerimetro)
        txtLunghezza = New CompilaNumero
        txtLunghezza.Testo = "Lunghezza parete con estensione maggiore (Lp)"
        txtLunghezza.UnitàDiMisura = "m"
        derogaLunghezza = New ctrDeroga()
        Me.Aggiungi(txtLunghezza, derogaLunghezza)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Archivi.Antincendio.CompilazioneSezione)
        ' The base class passes a general section, and this assignment narrows it to
        ' CompilazioneSezione74_4_4_2, so at runtime the object must be of that type or the
        ' conversion fails.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaLunghezza.New_Load("4.4.2", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The fields are read back first so that the section holds what is on screen when the base
        ' validation runs.
        LeggiCampiDalControllo()

        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub


    Private Sub ScriviCampiNelControllo()
        ' Under On Error Resume Next a failing assignment is skipped and the next one still runs.
        On Error Resume Next

        With Sezione
            txtPerimetro.Value = .Perimetro
            txtLunghezza.Value = .Lunghezza

        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .Perimetro = txtPerimetro.Value
            .Lunghezza = txtLunghezza.Value

        End With
    End Sub

    Private Sub SettaDerogaLunghezza()
        On Error Resume Next

        ' With either number missing the rule cannot be applied, so any earlier message is cleared
        ' and the panel is hidden.
        If Not txtPerimetro.Value.HasValue OrElse Not txtLunghezza.Value.HasValue Then
            txtLunghezza.SettaDeroga(String.Empty)
            derogaLunghezza.Visible = False

            Exit Sub
        End If

        Dim Perimetro As Single = txtPerimetro.Value
        Dim Lunghezza As Single = txtLunghezza.Value
        ' For example, Pl = 20 m gives a minimum of 3 m, so Lp = 2.5 m sets the message and Lp = 3
        ' m clears it. This branch does not show the panel; only the Deroga handler below makes it
        ' visible.
        If Lunghezza < 0.15 * Perimetro Then
            txtLunghezza.SettaDeroga("La lunghezza minima non deve essere inferiore al 15% del perimetro")

        Else
            txtLunghezza.SettaDeroga(String.Empty)
            derogaLunghezza.Visible = False

        End If

    End Sub

    Private Sub txt_ValueChanged(sender As Object, e As EventArgs) Handles txtPerimetro.ValueChanged, txtLunghezza.ValueChanged
        Call SettaDerogaLunghezza()
    End Sub

    Private Sub txtLunghezza_Deroga(sender As Object, e As EventArgs) Handles txtLunghezza.Deroga
        derogaLunghezza.Visible = True
    End Sub

End Class
