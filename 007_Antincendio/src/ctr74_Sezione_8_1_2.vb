' Edits a section holding the room perimeter and the length of its longest wall, both in metres,
' and checks the length against the perimeter as the values change. Any value change on either
' field calls SettaDerogaLunghezza, which sets or clears a message on the length field. The Deroga
' event of that field shows the derogation panel, and the clearing paths hide it again. ReLoad and
' Controlla copy the two values between the controls and the section.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_8_1_2
    Inherits ctrCompilazioneBase

#Region " --- C O S T R U T T O R I --- "

    Public Sub New()
        Call MyBase.New()
        Call InitializeComponent()
    End Sub

#End Region

#Region " --- D I C H I A R A Z I O N I --- "

    Private WithEvents txtPerimetro As CompilaNumero
    Private WithEvents txtLunghezza As CompilaNumero
    Private derogaLunghezza As ctrDeroga

    Private Sezione As CompilazioneSezione74_4_4_2
#End Region

    Protected Overrides Sub Init_Controllo()
        Call MyBase.Init_Controllo()

        txtPerimetro = New CompilaNumero
        txtPerimetro.Testo = "Perimetro del locale (Pl)"
        txtPerimetro.UnitàDiMisura = "m"
        Call Aggiungi(txtPerimetro)
        '
        txtLunghezza = New CompilaNumero
        txtLunghezza.Testo = "Lunghezza parete con estensione maggiore (Lp)"
        txtLunghezza.UnitàDiMisura = "m"
        derogaLunghezza = New ctrDeroga
        Call Aggiungi(txtLunghezza, derogaLunghezza)
        '
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        Call MyBase.ReLoad()
        ScriviCampiNelControllo()
        ' Loads the derogation panel for item 2 of section 8.1.2, after the fields have been
        ' written.
        derogaLunghezza.New_Load("8.1.2", "2")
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

        With Sezione
            Me.txtPerimetro.Value = .Perimetro
            Me.txtLunghezza.Value = .Lunghezza
        End With

    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .Perimetro = Me.txtPerimetro.Value
            .Lunghezza = Me.txtLunghezza.Value
        End With
    End Sub

    Private Sub SettaDerogaLunghezza()
        On Error Resume Next
        Dim nPerimetro As Single
        Dim nLunghezza As Single

        ' If either value is empty, no comparison is made, and any earlier message and panel are
        ' cleared.
        If txtPerimetro.Value Is Nothing OrElse txtLunghezza.Value Is Nothing Then
            Call txtLunghezza.SettaDeroga(String.Empty)
            derogaLunghezza.Visible = False
        Else
            nPerimetro = Me.txtPerimetro.Value
            nLunghezza = Me.txtLunghezza.Value

            ' The wall must be at least 15% of the perimeter. With a perimeter of 40 m the limit
            ' is 6 m, so a length of 5 m sets the message while 6 m clears it.
            If (nLunghezza < 0.15 * nPerimetro) Then
                Call txtLunghezza.SettaDeroga("La lunghezza minima non deve essere inferiore al 15% del perimetro")
            Else
                Call txtLunghezza.SettaDeroga(String.Empty)
                derogaLunghezza.Visible = False
            End If
        End If

    End Sub

    Private Sub txt_ValueChanged(sender As Object, e As EventArgs) Handles txtLunghezza.ValueChanged, txtPerimetro.ValueChanged
        Call SettaDerogaLunghezza()
    End Sub

    Private Sub txtLunghezza_Deroga(sender As Object, e As EventArgs) Handles txtLunghezza.Deroga
        ' The panel is shown here and hidden only by the clearing paths of SettaDerogaLunghezza.
        derogaLunghezza.Visible = True
    End Sub

End Class
