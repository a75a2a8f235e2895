' Binds five classification combos and two numeric fields to one compilation section.
' Init_Controllo builds them, SettaSezione stores the section, ReLoad copies section values into
' the controls and Controlla copies them back before the base validation. Event handlers tie the
' fields together: a change of service class raises an important-change notice, and a change of
' the floor area recomputes the surface classification from fixed thresholds.
Imports RensaTra.LibSoluzioni

Public Class ctr75_Sezione_6_3
    Inherits ctrCompilazioneBase


    ''' <summary>
    ''' Only the controls declared WithEvents have handlers at the bottom of the class; the others
    ''' are touched only by the two copy methods.
    ''' </summary>
    Private WithEvents cmbClassificazioneServizio As CompilaCombo

    Private WithEvents txtSupLordaPiano As CompilaNumero
    Private cmbClassificazioneSuperficie As CompilaCombo

    Private txtQuota As CompilaNumero
    Private WithEvents cmbClassificazioneQuote As CompilaCombo

    Private cmbClassificazioneAttivita As CompilaCombo
    Private cmbClassificazionePertinenze As CompilaCombo


    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        cmbClassificazioneServizio = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3.TIPO_CLASSE_SERVIZIO))
        cmbClassificazioneServizio.Testo = "Classificazione in relazione a tipologia servizio"
        Me.Aggiungi(cmbClassificazioneServizio)

        txtSupLordaPiano = New CompilaNumero()
        txtSupLordaPiano.Testo = "Superficie lorda di ciascun piano del compartimento"
        txtSupLordaPiano.UnitàDiMisura = "mq"
        Me.Aggiungi(txtSupLordaPiano)

        cmbClassificazioneSuperficie = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3.TIPO_CLASSE_SUPERFICIE))
        cmbClassificazioneSuperficie.Testo = "Classificazione in relazione a superficie autorimessa o compartimento"
        ' Besides being loaded from the section, this combo's value is also set by
        ' txtSupLordaPiano_ValueChanged from the floor area.
        cmbClassificazioneSuperficie.Precompilato = True
        Me.Aggiungi(cmbClassificazioneSuperficie)

        txtQuota = New CompilaNumero()
        txtQuota.Testo = "Quota"
        txtQuota.UnitàDiMisura = "m"
        ' Using the smallest Single as the minimum means no negative quota is rejected by a lower
        ' bound.
        txtQuota.ValoreMinimo = Single.MinValue
        Me.Aggiungi(txtQuota)

        cmbClassificazioneQuote = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3.TIPO_CLASSE_QUOTE))
        cmbClassificazioneQuote.Testo = "Classificazione in relazione alle quote massima e minima dei piani"
        Me.Aggiungi(cmbClassificazioneQuote)

        cmbClassificazioneAttivita = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3.TIPO_CLASSE_ATTIVITA))
        cmbClassificazioneAttivita.Testo = "Classificazione aree autorimessa"
        Me.Aggiungi(cmbClassificazioneAttivita)

        cmbClassificazionePertinenze = New CompilaCombo(GetType(TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_3.TIPO_CLASSE_PERTINENZE))
        cmbClassificazionePertinenze.Testo = "Classificazione pertinenze autorimessa"
        Me.Aggiungi(cmbClassificazionePertinenze)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' The general section is assigned to the 75_6_3-typed field without an explicit cast, so a
        ' section of another type fails here.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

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
            ' If assigning values here raises the change events, the handlers below run during
            ' loading; the stored surface class is written after the floor area, so it is what the
            ' combo ends up showing.
            cmbClassificazioneServizio.SelectedValue = .ClassificazioneServizio
            txtSupLordaPiano.Value = .SupLordaPiano
            cmbClassificazioneSuperficie.SelectedValue = .ClassificazioneSuperficie
            txtQuota.Value = .Quota
            cmbClassificazioneQuote.SelectedValue = .ClassificazioneQuote
            cmbClassificazioneAttivita.SelectedValue = .ClassificazioneAttivita
            cmbClassificazionePertinenze.SelectedValue = .ClassificazionePertinenze
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            ' On Error Resume Next skips any assignment that throws, so a failed conversion leaves
            ' that section property unchanged while the remaining properties are still copied.
            .ClassificazioneServizio = cmbClassificazioneServizio.SelectedValue
            .SupLordaPiano = txtSupLordaPiano.Value

            .ClassificazioneSuperficie = cmbClassificazioneSuperficie.SelectedValue

            .Quota = txtQuota.Value
            .ClassificazioneQuote = cmbClassificazioneQuote.SelectedValue

            .ClassificazioneAttivita = cmbClassificazioneAttivita.SelectedValue
            .ClassificazionePertinenze = cmbClassificazionePertinenze.SelectedValue

        End With
    End Sub


    Private Sub cmbClassificazioneServizio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbClassificazioneServizio.SelectedIndexChanged
        ' Only the service classification notifies the container of an important change; the other
        ' combos raise nothing from this class.
        Me.RaiseModificaImportante()
    End Sub


    Private Sub txtSupLordaPiano_ValueChanged(sender As Object, e As EventArgs) Handles txtSupLordaPiano.ValueChanged
        ' An empty area clears the surface classification instead of leaving a value computed from
        ' an earlier area.
        If Not txtSupLordaPiano.Value.HasValue Then
            cmbClassificazioneSuperficie.SelectedValue = Nothing
        Else
            Dim Val As Single = txtSupLordaPiano.Value
            ' Cases are tested in order against inclusive upper limits: 2500 fails the <=300 and
            ' <=1000 tests and stops at <=5000, giving 1; exactly 1000 gives 0, exactly 10000
            ' gives 2, and anything above 10000 gives 3.
            Select Case Val
                Case Is <= 300
                    ' Areas up to and including 300, zero and negative values among them, leave no
                    ' surface classification selected.
                    cmbClassificazioneSuperficie.SelectedValue = Nothing
                Case Is <= 1000
                    cmbClassificazioneSuperficie.SelectedValue = 0
                Case Is <= 5000
                    cmbClassificazioneSuperficie.SelectedValue = 1
                Case Is <= 10000
                    cmbClassificazioneSuperficie.SelectedValue = 2
                Case Else
                    cmbClassificazioneSuperficie.SelectedValue = 3
            End Select
        End If
    End Sub

    Private Sub cmbClassificazioneQuote_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbClassificazioneQuote.SelectedIndexChanged
        'Gestito lato ASSEGNA
    End Sub
End Class
