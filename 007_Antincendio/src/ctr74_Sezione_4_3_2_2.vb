Imports TERMOLOG.Archivi.Antincendio

Partial Public Class ctr74_Sezione_4_3_2_2
    Inherits ctrCompilazioneBase

    Private WithEvents cmbLocaliContigui As CompilaCombo
    Private WithEvents txtPerimetro As CompilaNumero
    Private WithEvents txtLunghezza As CompilaNumero
    Private txtPressione As CompilaNumero
    Private derogaLunghezza As ctrDeroga
    Private derogaPressione As ctrDeroga

    Private Sezione As CompilazioneSezione74_3_3_2_2


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        cmbLocaliContigui = New CompilaCombo(GetType(CompilazioneSezione74_3_3_2_2.TIPO_LOCALI_CONTIGUI))
        cmbLocaliContigui.Testo = "Locali sottostanti o contigui"
        Aggiungi(cmbLocaliContigui)

        txtPerimetro = New CompilaNumero()
        txtPerimetro.Testo = "Perimetro del locale (Pl)"
        txtPerimetro.UnitàDiMisura = "m"
        ' The fields start disabled and are enabled only once an adjacent-room type other than
        ' Nessuno is chosen.
        txtPerimetro.Enabled = False
        Aggiungi(txtPerimetro)

        txtLunghezza = New CompilaNumero()
        txtLunghezza.Testo = "Lunghezza parete con estensione maggiore (Lp)"
        txtLunghezza.UnitàDiMisura = "m"
        txtLunghezza.Enabled = False
        derogaLunghezza = New ctrDeroga()
        Aggiungi(txtLunghezza, derogaLunghezza)

        ' With the OnMaggiore condition and threshold 0.04, the deroga is tied to pressures above
        ' 0.04 bar.
        txtPressione = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMaggiore, 0.04F)
        txtPressione.Testo = "Pressione massima di esercizio (MOP)"
        txtPressione.UnitàDiMisura = "bar"
        txtPressione.Enabled = False
        derogaPressione = New ctrDeroga()
        Aggiungi(txtPressione, derogaPressione)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = CType(SezioneInCompilazione, CompilazioneSezione74_3_3_2_2)
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaLunghezza.New_Load("4.3.2.2", "1.c")
        derogaPressione.New_Load("4.3.2.2", "1.d")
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
            cmbLocaliContigui.SelectedValue = .LocaliContigui
            txtPerimetro.Value = .Perimetro
            txtLunghezza.Value = .Lunghezza
            txtPressione.Value = .Pressione
        End With
        ' This block runs after the section's own values, so the displayed perimeter and length
        ' always come from section 4.3.2 when it is found. If it is not found, the error is
        ' skipped and this section's values remain.
        With CType(clPratica.Archivio.Sezioni.Find_Codice("4.3.2").CompilazioneSezione, CompilazioneSezione74_3_3_2)
            txtPerimetro.Value = .Perimetro
            txtLunghezza.Value = .Lunghezza
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .LocaliContigui = cmbLocaliContigui.SelectedValue
            .Perimetro = txtPerimetro.Value
            .Lunghezza = txtLunghezza.Value
            .Pressione = txtPressione.Value
        End With
        ' Writing the same values back to section 4.3.2 keeps both sections equal after either
        ' control is checked.
        With CType(clPratica.Archivio.Sezioni.Find_Codice("4.3.2").CompilazioneSezione, CompilazioneSezione74_3_3_2)
            .Perimetro = txtPerimetro.Value
            .Lunghezza = txtLunghezza.Value
        End With
    End Sub

    ''' <summary>
    ''' With no selection, or with Nessuno, perimeter, length and pressure stay disabled. Any
    ''' other type enables all three.
    ''' </summary>
    Private Sub cmbLocaliContigui_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbLocaliContigui.SelectedIndexChanged
        If Not cmbLocaliContigui.SelectedValue.HasValue Then
            txtPerimetro.Enabled = False
            txtLunghezza.Enabled = False
            txtPressione.Enabled = False
        Else
            Dim Sotto As Boolean = (cmbLocaliContigui.SelectedValue.Value = CompilazioneSezione74_3_3_2_2.TIPO_LOCALI_CONTIGUI.Nessuno)

            txtPerimetro.Enabled = Not Sotto
            txtLunghezza.Enabled = Not Sotto
            txtPressione.Enabled = Not Sotto
            ' Only a real selection reports an important change. Clearing the selection disables
            ' the fields without raising it.
            RaiseModificaImportante()
        End If
    End Sub
    ''' <summary>
    ''' Either field changing re-runs the check. With a value missing, the warning and the panel are
    ''' cleared.
    ''' </summary>
    Private Sub txtLunghezza_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtPerimetro.ValueChanged, txtLunghezza.ValueChanged
        If txtPerimetro.Value Is Nothing OrElse txtLunghezza.Value Is Nothing Then
            txtLunghezza.SettaDeroga(String.Empty)
            derogaLunghezza.Visible = False
        Else
            Dim p As Double = txtPerimetro.Value.Value
            Dim l As Double = txtLunghezza.Value.Value

            ' The limit here is 20 %, twice the one in section 4.3.2: with a 40 m perimeter, any
            ' length under 8 m sets the message. Unlike section 4.3.2, no important change is
            ' raised.
            If l < 0.2 * p Then
                txtLunghezza.SettaDeroga("La lunghezza minima non deve essere inferiore al 20 % del perimetro")
            Else
                txtLunghezza.SettaDeroga(String.Empty)
                derogaLunghezza.Visible = False
            End If
        End If
    End Sub
    Private Sub txtLunghezza_Deroga(sender As System.Object, e As System.EventArgs) Handles txtLunghezza.Deroga
        ' Only the Deroga event from the length field makes the panel visible.
        derogaLunghezza.Visible = True
    End Sub
End Class
