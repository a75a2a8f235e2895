' Edits the depth and room-geometry data of a fire-safety section through three numeric fields,
' two of them with derogation panels bound to points 1 and 2 of 6.1.2. Values flow from the stored
' section into the fields on ReLoad and back into the section on Controlla. Whenever the perimeter
' or the longest-wall length changes, a shared handler compares the two and sets or clears the
' length derogation message.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_6_1_2
    Inherits ctrCompilazioneBase


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        txtQuota = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, -5)
        txtQuota.Testo = "Quota piano calpestio più basso rispetto a piano riferimento"
        txtQuota.UnitàDiMisura = "m"
        ' Lowering the minimum to Single.MinValue allows negative levels, which floors below the
        ' reference plane and the -5 m threshold need.
        txtQuota.ValoreMinimo = Single.MinValue
        Me.derogaQuota = New ctrDeroga
        Aggiungi(txtQuota, derogaQuota)

        Me.txtPerimetro = New CompilaNumero
        txtPerimetro.Testo = "Perimetro del locale (Pl)"
        txtPerimetro.UnitàDiMisura = "m"
        Aggiungi(txtPerimetro)

        Me.txtLunghezza = New CompilaNumero
        txtLunghezza.Testo = "Lunghezza parete con estensione maggiore (Lp)"
        txtLunghezza.UnitàDiMisura = "m"
        Me.derogaLunghezza = New ctrDeroga
        Aggiungi(txtLunghezza, derogaLunghezza)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaQuota.New_Load("6.1.2", "1")
        derogaLunghezza.New_Load("6.1.2", "2")

    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        With Me.Sezione

            ' Values are copied one per line with errors swallowed, so a failing field does not
            ' stop the others from loading.
            Me.txtQuota.Value = .Quota
            Me.txtPerimetro.Value = .Perimetro
            Me.txtLunghezza.Value = .Lunghezza
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Me.Sezione

            .Quota = txtQuota.Value
            .Perimetro = txtPerimetro.Value
            .Lunghezza = txtLunghezza.Value
        End With
    End Sub

    Private txtQuota As CompilaNumero
    ''' <summary>Perimetro del locale</summary>
    Private WithEvents txtPerimetro As CompilaNumero
    ''' <summary>Lunghezza pareti maggiori</summary>
    Private WithEvents txtLunghezza As CompilaNumero
    Private derogaQuota As ctrDeroga
    Private derogaLunghezza As ctrDeroga
    ''' <summary>
    ''' Handles both fields, so the check runs whichever one changes; the rule is that Lp must be at
    ''' least 15% of Pl. For example, Pl 40 m gives a limit of 6 m: Lp 5 sets the message and Lp 6
    ''' clears it. A missing value on either side also clears it.
    ''' </summary>
    Private Sub txtLunghezza_ValueChanged(sender As Object, e As EventArgs) Handles txtPerimetro.ValueChanged, txtLunghezza.ValueChanged
        If txtPerimetro.Value.HasValue AndAlso txtLunghezza.Value.HasValue Then
            Dim Lunghezza = txtLunghezza.Value.Value
            Dim Perimetro = txtPerimetro.Value.Value
            If Lunghezza < 0.15 * Perimetro Then
                txtLunghezza.SettaDeroga("La lunghezza minima non deve essere inferiore al 15 % del perimetro")
            Else
                txtLunghezza.SettaDeroga(String.Empty)
            End If
        Else
            txtLunghezza.SettaDeroga(String.Empty)
        End If
    End Sub


    ''' <summary>
    ''' Shows the length derogation panel when txtLunghezza raises Deroga; this class never hides it
    ''' again.
    ''' </summary>
    Private Sub txt3_Deroga(sender As Object, e As EventArgs) Handles txtLunghezza.Deroga
        Me.derogaLunghezza.Visible = True
    End Sub

#Region " Sezione Compilazione "
    Private Sezione As CompilazioneSezione74_6_1_2

#End Region

End Class
