' Edits one compilation section through a check box, a fire-resistance combo, a second check box
' paired with a derogation panel, and a description field, all registered with Aggiungi.
' SettaSezione stores the section object. ReLoad copies that object into the controls, and
' Controlla copies the controls back into it before the base validation runs. Three event handlers
' form a cascade in which each field is enabled only by the one above it.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_3_6
    Inherits ctrCompilazioneBase

#Region " --- C O S T R U T T O R I --- "

    Public Sub New()
        Call MyBase.New()
        Call InitializeComponent()
    End Sub

#End Region

#Region " --- D I C H I A R A Z I O N I --- "


    Private WithEvents chkComunicazione As CompilaCheckBox
    Private WithEvents cmbResistenza As CompilaCombo
    Private WithEvents chkAltreModalita As CompilaCheckBox
    Private txtDescrizione As CompilaTesto
    Private derogaAltreModalita As ctrDeroga
    Private Sezione As CompilazioneSezione74_7_3_6

#End Region

    Protected Overrides Sub Init_Controllo()
        Call MyBase.Init_Controllo()

        chkComunicazione = New CompilaCheckBox
        chkComunicazione.Testo = "Comunicazione tra il locale ed altri ambienti"
        Call Aggiungi(chkComunicazione)
        '
        cmbResistenza = New CompilaCombo(GetType(CompilazioneSezione.TIPO_EI))
        cmbResistenza.Testo = "Resistenza al fuoco"
        cmbResistenza.Enabled = False
        Call Aggiungi(cmbResistenza)
        '
        chkAltreModalita = New CompilaCheckBox(False)
        chkAltreModalita.Testo = "Eventuali altre modalità di accesso più cautelative"
        chkAltreModalita.Enabled = False
        derogaAltreModalita = New ctrDeroga
        ' Passing a second argument to Aggiungi pairs the check box with its derogation panel,
        ' which ReLoad later loads.
        Call Aggiungi(chkAltreModalita, derogaAltreModalita)

        '
        txtDescrizione = New CompilaTesto
        txtDescrizione.Testo = "Descrizione modalità accesso"
        txtDescrizione.Enabled = False
        Call Aggiungi(txtDescrizione)
    End Sub

    ''' <summary>
    ''' The implicit conversion to CompilazioneSezione74_7_3_6 throws if the section passed in is of
    ''' another type.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        Call MyBase.ReLoad()
        ' The fields are written after the base reload and before the derogation panel is loaded
        ' for item 1 of section 7.3.6.
        ScriviCampiNelControllo()
        derogaAltreModalita.New_Load("7.3.6", "1")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The control values are copied into Sezione first, so the base check sees what is on
        ' screen.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped and the rest still run, so a Nothing Sezione leaves
        ' every control unchanged.
        On Error Resume Next
        With Sezione
            chkComunicazione.Checked = .Comunicazione
            cmbResistenza.SelectedValue = .Resistenza
            chkAltreModalita.Checked = .AltreModalita
            txtDescrizione.Value = .Descrizione
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .Comunicazione = chkComunicazione.Checked
            .Resistenza = cmbResistenza.SelectedValue
            .AltreModalita = chkAltreModalita.Checked
            .Descrizione = txtDescrizione.Value
        End With

    End Sub

    Private Sub chkComunicazione_CheckedChanged(sender As Object, e As EventArgs) Handles chkComunicazione.CheckedChanged
        ' Checked is nullable, and an unset state counts as unchecked, which keeps the combo
        ' disabled.
        cmbResistenza.Enabled = chkComunicazione.Checked.HasValue AndAlso chkComunicazione.Checked.Value
    End Sub

    Private Sub cmbResistenza_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbResistenza.SelectedIndexChanged
        ' Only a selected value of 0 enables the further access option. Nothing, or any other
        ' value, disables it.
        chkAltreModalita.Enabled = cmbResistenza.SelectedValue IsNot Nothing AndAlso cmbResistenza.SelectedValue = 0
    End Sub

    Private Sub chkAltreModalita_CheckedChanged(sender As Object, e As EventArgs) Handles chkAltreModalita.CheckedChanged
        ' The description field follows the same nullable rule: it is enabled only when the box is
        ' explicitly checked.
        txtDescrizione.Enabled = chkAltreModalita.Checked.HasValue AndAlso chkAltreModalita.Checked.Value
    End Sub
End Class
