Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_4_3_2
    Inherits ctrCompilazioneBase

    Private txtQuota As CompilaNumero
    Private WithEvents txtPerimetro As CompilaNumero
    Private WithEvents txtLunghezza As CompilaNumero
    Private derogaQuota As ctrDeroga
    Private derogaLunghezza As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_3_2


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' With the OnMinore condition and threshold -10, the deroga is tied to quotas below -10 m.
        txtQuota = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, -10.0F)
        txtQuota.Testo = "Quota piano calpestio più basso rispetto a piano riferimento (Qpc)"
        txtQuota.UnitàDiMisura = "m"
        ' Lowering the minimum to Single.MinValue lets negative quotas such as -12 be entered.
        txtQuota.ValoreMinimo = Single.MinValue
        derogaQuota = New ctrDeroga()
        Aggiungi(txtQuota, derogaQuota)

        txtPerimetro = New CompilaNumero()
        txtPerimetro.Testo = "Perimetro del locale (Pl)"
        txtPerimetro.UnitàDiMisura = "m"
        Aggiungi(txtPerimetro)

        txtLunghezza = New CompilaNumero()
        txtLunghezza.Testo = "Lunghezza parete con estensione maggiore (Lp)"
        txtLunghezza.UnitàDiMisura = "m"
        derogaLunghezza = New ctrDeroga()
        Aggiungi(txtLunghezza, derogaLunghezza)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = CType(SezioneInCompilazione, CompilazioneSezione74_3_3_2)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        ' Each deroga control is loaded with section "4.3.2" and its own item number: "1" for the
        ' quota and "2" for the length.
        derogaQuota.New_Load("4.3.2", "1")
        derogaLunghezza.New_Load("4.3.2", "2")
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

        ' The same perimeter and length are pushed into section 4.3.2.2. If that section cannot be
        ' found, On Error Resume Next skips these assignments.
        With CType(clPratica.Archivio.Sezioni.Find_Codice("4.3.2.2").CompilazioneSezione, CompilazioneSezione74_3_3_2_2)
            .Perimetro = txtPerimetro.Value
            .Lunghezza = txtLunghezza.Value
        End With
    End Sub

    ''' <summary>
    ''' A single handler serves both fields because the rule depends on both. If either value is
    ''' missing, the warning is cleared and the deroga panel is hidden.
    ''' </summary>
    Private Sub txtLunghezza_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtPerimetro.ValueChanged, txtLunghezza.ValueChanged
        If txtLunghezza.Value Is Nothing OrElse txtPerimetro.Value Is Nothing Then
            txtLunghezza.SettaDeroga(String.Empty)
            derogaLunghezza.Visible = False
        Else
            Dim l As Double = txtLunghezza.Value.Value
            Dim p As Double = txtPerimetro.Value.Value

            ' For example, with a perimeter of 40 m the limit is 4 m: a length of 3 m sets the
            ' message, while 5 m clears it and hides the panel.
            If l < 0.1 * p Then
                txtLunghezza.SettaDeroga("La lunghezza minima non deve essere inferiore al 10 % del perimetro")
            Else
                txtLunghezza.SettaDeroga(String.Empty)
                derogaLunghezza.Visible = False
            End If
            ' Raised only when both values are present, whether the check passes or fails.
            RaiseModificaImportante()
        End If
    End Sub
    Private Sub txtLunghezza_Deroga(sender As System.Object, e As System.EventArgs) Handles txtLunghezza.Deroga
        ' The panel becomes visible only through the Deroga event. The other branches above only
        ' ever hide it.
        derogaLunghezza.Visible = True
    End Sub
End Class
