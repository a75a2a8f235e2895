Partial Public Class ctr74_Sezione_3_3_2_2
    Inherits ctrCompilazioneBase

    Private WithEvents cmbLocaliContigui As CompilaCombo

    Private WithEvents txtPerimetro As CompilaNumero
    Private WithEvents txtLunghezza As CompilaNumero
    Private txtPressione As CompilaNumero

    Private derogaLunghezza As ctrDeroga
    Private derogaPressione As ctrDeroga

    Private Sezione As Termolog.Archivi.Antincendio.CompilazioneSezione74_3_3_2_2

#Region "Controllo"
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' The items come from the TIPO_LOCALI_CONTIGUI enum type, and the selection handler
        ' compares SelectedValue with 0.
        cmbLocaliContigui = New CompilaCombo(GetType(Termolog.Archivi.Antincendio.CompilazioneSezione74_3_3_2_2.TIPO_LOCALI_CONTIGUI))
        cmbLocaliContigui.Testo = "Locali sottostanti o contigui"

        Me.Aggiungi(cmbLocaliContigui)

        txtPerimetro = New CompilaNumero
        txtPerimetro.Testo = "Perimetro del locale (Pl)"
        txtPerimetro.UnitàDiMisura = "m"
        txtPerimetro.Enabled = False

        Me.Aggiungi(txtPerimetro)

        txtLunghezza = New CompilaNumero
        txtLunghezza.Testo = "Lunghezza parete con estensione maggiore (Lp)"
        txtLunghezza.UnitàDiMisura = "m"
        txtLunghezza.Enabled = False

        derogaLunghezza = New ctrDeroga

        Me.Aggiungi(txtLunghezza, derogaLunghezza)

        ' Built with the OnMaggiore condition and the single value 0.04, the same setup as the
        ' pressure field in section 3.3.2.3.
        txtPressione = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMaggiore, New Single() {0.04})
        txtPressione.Testo = "Pressione massima di esercizio (MOP)"
        txtPressione.UnitàDiMisura = "bar"
        txtPressione.Enabled = False

        derogaPressione = New ctrDeroga

        Me.Aggiungi(txtPressione, derogaPressione)

    End Sub

#End Region ' Controllo

#Region "Procedure pubbliche"

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As Termolog.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        ' Items "1.c" and "1.d" pair these controls with the length and pressure fields.
        derogaLunghezza.New_Load("3.3.2.2", "1.c")
        derogaPressione.New_Load("3.3.2.2", "1.d")
    End Sub
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla
    End Function
    Public Overrides Sub Registra()
        MyBase.Registra()

        ' Tutti i salvataggi avvengono in tempo reale
    End Sub

#End Region

#Region "Procedure private"

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped and the lines after it still run.
        On Error Resume Next
        With Sezione
            cmbLocaliContigui.SelectedValue = .LocaliContigui
            txtPerimetro.Value = .Perimetro
            txtLunghezza.Value = .Lunghezza
            txtPressione.Value = .Pressione
        End With
        ' This block runs second, so the perimeter and length from section 3.3.2 replace the ones
        ' just read from this section. If that section is not found, its lines fail and are
        ' skipped, so the local values stay.
        With CType(clPratica.Archivio.Sezioni.Find_Codice("3.3.2").CompilazioneSezione, Termolog.Archivi.Antincendio.CompilazioneSezione74_3_3_2)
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

        'Le modifiche di perimetro e lunghezza ricadono in sezione 3.3.2 compilazione
        With CType(clPratica.Archivio.Sezioni.Find_Codice("3.3.2").CompilazioneSezione, Termolog.Archivi.Antincendio.CompilazioneSezione74_3_3_2)
            .Perimetro = txtPerimetro.Value
            .Lunghezza = txtLunghezza.Value
        End With

    End Sub

    ''' <summary>
    ''' With no selection, all three fields are disabled and RaiseModificaImportante is not called.
    ''' A value of 0 disables them, and any other value enables them and calls
    ''' RaiseModificaImportante. Note that enab is True exactly when the fields end up disabled.
    ''' </summary>
    Private Sub cmbLocaliContigui_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocaliContigui.SelectedIndexChanged
        Dim enab As Boolean

        If cmbLocaliContigui.SelectedValue Is Nothing Then
            txtPerimetro.Enabled = False
            txtLunghezza.Enabled = False
            txtPressione.Enabled = False
        Else
            enab = cmbLocaliContigui.SelectedValue.Value = 0

            txtPerimetro.Enabled = Not enab
            txtLunghezza.Enabled = Not enab
            txtPressione.Enabled = Not enab

            RaiseModificaImportante()
        End If
    End Sub

    ''' <summary>
    ''' Handles changes to both perimeter and length. For example, a 30 m perimeter gives a 6 m
    ''' minimum, so a 5 m length sets the message and a 6 m length clears it.
    ''' </summary>
    Private Sub txtLunghezza_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLunghezza.ValueChanged, txtPerimetro.ValueChanged
        Dim perimetro As Double
        Dim lunghezza As Double

        ' If either value is missing, no comparison is possible, so any earlier message is cleared
        ' and the panel is hidden.
        If txtPerimetro.Value Is Nothing OrElse txtLunghezza.Value Is Nothing Then
            txtLunghezza.SettaDeroga(String.Empty)
            derogaLunghezza.Visible = False
            Exit Sub
        End If

        perimetro = txtPerimetro.Value
        lunghezza = txtLunghezza.Value

        If lunghezza < (0.2 * perimetro) Then
            ' This branch only sets the message. The panel is made visible by txtLunghezza_Deroga,
            ' not here.
            txtLunghezza.SettaDeroga("La lunghezza minima non deve essere inferiore al 20 % del perimetro")
        Else
            txtLunghezza.SettaDeroga(String.Empty)
            derogaLunghezza.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This handler only shows the panel; hiding it is left to the change handler above.
    ''' </summary>
    Private Sub txtLunghezza_Deroga(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLunghezza.Deroga
        derogaLunghezza.Visible = True
    End Sub

#End Region

End Class
