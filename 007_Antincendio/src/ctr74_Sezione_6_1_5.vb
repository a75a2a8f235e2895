' Form panel for section 6.1.5 covering how the rooms are reached, the door width, the door's fire
' class or fire resistance, and an optional stricter access with its description. Values move
' between the Sezione record and the controls as in the other sections: ReLoad fills the controls,
' Controlla copies them back before the base check. Most controls start disabled and are switched
' on by a cascade of change handlers. Access and width decide whether the class 0 answer or the
' resistance applies, those two decide the alternative-access box, and that box enables the
' description.
Imports Servizi
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione.TIPO_EI
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_6_1_5
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione
Imports BRALEREX.Termo.CompilazioneSezione

Partial Public Class ctr74_Sezione_6_1_5
    Inherits ctrCompilazioneBase

    Private WithEvents chkAccessoEsterno As CompilaCheckBox
    Private WithEvents txtDescrizioneAccesso As CompilaTesto
    Private WithEvents chkPorteClasse0 As CompilaCheckBox
    Private WithEvents cmbResistenza As CompilaCombo
    Private WithEvents cmbLarghezza As CompilaCombo
    Private WithEvents chkAltreModalita As CompilaCheckBox
    Private derogaAltreModalita As ctrDeroga
    ''' <summary>
    ''' Record being edited, stored by SettaSezione and the only target of the two copy methods.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_6_1_5

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every control after access and width starts disabled; only the change handlers at the end of
    ''' the class turn them on.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkAccessoEsterno = New CompilaCheckBox
        chkAccessoEsterno.Testo = "Accesso dall'esterno"
        Aggiungi(chkAccessoEsterno)

        cmbLarghezza = New CompilaCombo(GetType(TIPO_LARGHEZZA_PORTA))
        cmbLarghezza.Testo = "Larghezza porta"
        Aggiungi(cmbLarghezza)

        chkPorteClasse0 = New CompilaCheckBox
        chkPorteClasse0.Enabled = False
        chkPorteClasse0.Testo = "Porte di classe 0 di reazione al fuoco italiana o di euroclasse A1"
        Aggiungi(chkPorteClasse0)

        cmbResistenza = New CompilaCombo(GetType(TIPO_EI))
        cmbResistenza.Testo = "Resistenza al fuoco"
        cmbResistenza.Enabled = False
        Aggiungi(cmbResistenza)

        chkAltreModalita = New CompilaCheckBox(False)
        chkAltreModalita.Testo = "Eventuali altre modalità di accesso più cautelative"
        chkAltreModalita.Enabled = False
        derogaAltreModalita = New ctrDeroga
        Aggiungi(chkAltreModalita, derogaAltreModalita)

        txtDescrizioneAccesso = New CompilaTesto(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        txtDescrizioneAccesso.Testo = "Descrizione modalità accesso"
        txtDescrizioneAccesso.Enabled = False
        Aggiungi(txtDescrizioneAccesso)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' Base reload first, then the record's values, then the derogation panel for item 1 of section
    ''' 6.1.5.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaAltreModalita.New_Load("6.1.5", "1")
    End Sub

    ''' <summary>
    ''' Writes the screen into Sezione first so the base check sees the current answers.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
        
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped and the rest still run.
        On Error Resume Next
        With Sezione
            chkAccessoEsterno.Checked = .AccessoEsterno
            cmbLarghezza.SelectedValue = .Larghezza
            chkPorteClasse0.Checked = .PorteClasse0
            cmbResistenza.SelectedValue = .Resistenza
            chkAltreModalita.Checked = .AltreModalita
            txtDescrizioneAccesso.Value = .DescrizioneAccesso
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .AccessoEsterno = chkAccessoEsterno.Checked
            .Larghezza = cmbLarghezza.SelectedValue
            .PorteClasse0 = chkPorteClasse0.Checked
            .Resistenza = cmbResistenza.SelectedValue
            .AltreModalita = chkAltreModalita.Checked
            .DescrizioneAccesso = txtDescrizioneAccesso.Value
        End With
    End Sub

    ''' <summary>
    ''' Checked is a nullable Boolean where Nothing means unanswered, so each test checks for
    ''' Nothing first; the class 0 answer applies only with external access and width value 1.
    ''' </summary>
    Private Sub enablechkPorteClasse0()
        If chkAccessoEsterno.Checked IsNot Nothing AndAlso chkAccessoEsterno.Checked = True AndAlso cmbLarghezza.SelectedValue IsNot Nothing AndAlso cmbLarghezza.SelectedValue = 1 Then
            chkPorteClasse0.Enabled = True
        Else
            chkPorteClasse0.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the previous rule: resistance applies with width value 1 when access is answered
    ''' as not external; an unanswered access keeps it disabled.
    ''' </summary>
    Private Sub enablecmbResistenza()
        If chkAccessoEsterno.Checked IsNot Nothing AndAlso chkAccessoEsterno.Checked = False AndAlso cmbLarghezza.SelectedValue IsNot Nothing AndAlso cmbLarghezza.SelectedValue = 1 Then
            cmbResistenza.Enabled = True
        Else
            cmbResistenza.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Needs width value 1 and then a negative answer on the active branch. Example: external
    ''' access, width 1, class 0 unchecked enables it; checking class 0 disables it; with internal
    ''' access it follows resistance value 0. The tests read values, not Enabled, so a disabled
    ''' control's value still counts.
    ''' </summary>
    Private Sub enablechkAltreModalita()
        If cmbLarghezza.SelectedValue IsNot Nothing AndAlso cmbLarghezza.SelectedValue = 1 Then
            If (chkAccessoEsterno.Checked IsNot Nothing AndAlso chkAccessoEsterno.Checked = True AndAlso chkPorteClasse0.Checked IsNot Nothing AndAlso chkPorteClasse0.Checked = False) _
                OrElse (chkAccessoEsterno.Checked IsNot Nothing AndAlso chkAccessoEsterno.Checked = False AndAlso cmbResistenza.SelectedValue IsNot Nothing AndAlso cmbResistenza.SelectedValue = 0) Then
                chkAltreModalita.Enabled = True
            Else
                chkAltreModalita.Enabled = False
            End If
        Else
            chkAltreModalita.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Access feeds all three rules, so they are rerun in this order, the alternative-access rule
    ''' last since it reads the others' values.
    ''' </summary>
    Private Sub chkAccessoEsterno_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccessoEsterno.CheckedChanged
        enablechkPorteClasse0()
        enablecmbResistenza()
        enablechkAltreModalita()
    End Sub

    ''' <summary>
    ''' Width feeds the same three rules as access.
    ''' </summary>
    Private Sub cmbLarghezza_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLarghezza.SelectedIndexChanged
        enablechkPorteClasse0()
        enablecmbResistenza()
        enablechkAltreModalita()
    End Sub

    ''' <summary>
    ''' Class 0 and resistance feed only the alternative-access rule.
    ''' </summary>
    Private Sub chkPorteClasse0_CheckedChanged(sender As Object, e As EventArgs) Handles chkPorteClasse0.CheckedChanged
        enablechkAltreModalita()
    End Sub

    Private Sub cmbResistenza_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbResistenza.SelectedIndexChanged
        enablechkAltreModalita()
    End Sub

    ''' <summary>
    ''' Disabling a control here or above does not clear its value, and LeggiCampiDalControllo
    ''' copies every control, so a disabled answer is still written to the record.
    ''' </summary>
    Private Sub chkAltreModalita_CheckedChanged(sender As Object, e As EventArgs) Handles chkAltreModalita.CheckedChanged
        txtDescrizioneAccesso.Enabled = (chkAltreModalita.Checked IsNot Nothing AndAlso chkAltreModalita.Checked = True)
    End Sub

End Class
