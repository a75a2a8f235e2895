''' <summary>
''' Edits a room's perimeter and the length of its longest wall in a CompilazioneSezione74_5_2_2
''' object. It flags the length with a deroga message when the length is below 15% of the perimeter.
''' ReLoad fills both fields and loads the length's panel with section "5.2.2", item "1", and
''' Controlla copies the values back before the base check. The value-change handler sets or clears
''' the message and can hide the panel, while the length field's Deroga event is what shows it.
''' </summary>
Public Class ctr74_Sezione_5_2_2
    Inherits ctrCompilazioneBase
    ''' <summary>
    ''' Both number fields are WithEvents so one handler reacts when either value changes.
    ''' </summary>
    Private WithEvents txtPerimetro As CompilaNumero
    Private WithEvents txtLunghezza As CompilaNumero
    Private derogaLunghezza As ctrDeroga

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_2_2

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.txtPerimetro = New CompilaNumero
        Me.txtPerimetro.Testo = "Perimetro del locale (Pl)"
        Me.txtPerimetro.UnitàDiMisura = "m"
        Me.Aggiungi(Me.txtPerimetro)

        Me.txtLunghezza = New CompilaNumero
        Me.txtLunghezza.Testo = "Lunghezza parete con estensione maggiore (Lp)"
        Me.txtLunghezza.UnitàDiMisura = "m"
        Me.derogaLunghezza = New ctrDeroga
        Me.Aggiungi(Me.txtLunghezza, Me.derogaLunghezza)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' Implicit narrowing from the base section type; a section of another type raises
        ' InvalidCastException.
        Me.Sezione = SezioneInCompilazione
     End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        Me.ScriviCampiNelControllo()

        Me.derogaLunghezza.New_Load("5.2.2", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla
    End Function


    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Failing assignments are skipped one by one without raising an error.
        On Error Resume Next

        With Me.Sezione
            Me.txtPerimetro.Value = .Perimetro
            Me.txtLunghezza.Value = .Lunghezza

        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Me.Sezione
            .Perimetro = Me.txtPerimetro.Value
            .Lunghezza = Me.txtLunghezza.Value
        End With
    End Sub

    Private Sub txtPerimetro_ValueChanged(sender As Object, e As EventArgs) Handles txtPerimetro.ValueChanged, txtLunghezza.ValueChanged
        ' With either value missing there is nothing to compare, so the message is cleared and the
        ' panel hidden.
        If Not Me.txtPerimetro.Value.HasValue OrElse Not Me.txtLunghezza.Value.HasValue Then
            Me.txtLunghezza.SettaDeroga(String.Empty)
            Me.derogaLunghezza.Visible = False
        Else
            Dim perimetro As Single = Me.txtPerimetro.Value.Value
            Dim lunghezza As Single = Me.txtLunghezza.Value.Value
            ' Example: a 40 m perimeter gives a 6 m limit, so a 5 m length sets the message, while
            ' 6 m or 7 m clears it and hides the panel.
            If lunghezza < 0.15 * perimetro Then
                Me.txtLunghezza.SettaDeroga("La lunghezza minima non deve essere inferiore al 15 % del perimetro")
            Else
                Me.txtLunghezza.SettaDeroga(String.Empty)
                Me.derogaLunghezza.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only this handler makes the length's deroga panel visible.
    ''' </summary>
    Private Sub txtLunghezza_Deroga(sender As Object, e As EventArgs) Handles txtLunghezza.Deroga
        Me.derogaLunghezza.Visible = True
    End Sub
End Class
