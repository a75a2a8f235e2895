' Edits a section's answers about doors: access type, door width, fire-reaction class, fire
' resistance and self-closing. ReLoad fills the controls from the section object supplied by
' SettaSezione and loads four derogation panels, one each for width, class, resistance and
' self-closing. Controlla copies the controls back before the base validation. Whenever either
' combo changes, both enable methods rerun. The class checkbox is enabled only for esterno access
' with piu09 width, and resistance and self-closing only for zonapasti access with piu09 width, so
' at most one group is enabled at a time.
Option Strict Off
Option Explicit On

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio
Imports BRALEREX.ArchiviUI
Imports TERMOLOG.Strumenti

Public Class ctr74_Sezione_7_2_5
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' Only the two combos raise events here, and their changes drive enablement of the other three
    ''' controls.
    ''' </summary>
    Private WithEvents cmbAccessoEsterno As CompilaCombo
    Private WithEvents cmbLarghezza As CompilaCombo
    Private chkClasse0 As CompilaCheckBox
    Private cmbResistenza As CompilaCombo
    Private chkAutoChiusura As CompilaCheckBox


    ''' <summary>
    ''' The access combo has no derogation panel. The other four controls each have one, loaded with
    ''' keys 1.b to 1.e of section 7.2.5.
    ''' </summary>
    Private derogaLarghezza As ctrDeroga
    Private derogaClasse0 As ctrDeroga
    Private derogaResistenza As ctrDeroga
    Private derogaAutoChiusura As ctrDeroga

    ''' <summary>
    ''' Set by SettaSezione before ReLoad; it is read and written only through the two copy methods.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_7_2_5


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        cmbAccessoEsterno = New CompilaCombo(GetType(CompilazioneSezione74_7_2_5.TIPO_ACCESSO_7))
        cmbAccessoEsterno.Testo = "Accesso"
        Me.Aggiungi(cmbAccessoEsterno)

        ' The enable methods test for piu09, so this meno09 value on its own enables none of the
        ' dependent controls.
        cmbLarghezza = New CompilaCombo(GetType(CompilazioneSezione74_7_2_5.TIPO_LARGHEZZA_PORTA_7), CompilazioneSezione74_7_2_5.TIPO_LARGHEZZA_PORTA_7.meno09)
        cmbLarghezza.Testo = "Larghezza porta"
        derogaLarghezza = New ctrDeroga
        Me.Aggiungi(cmbLarghezza, derogaLarghezza)

        chkClasse0 = New CompilaCheckBox(False)
        chkClasse0.Testo = "Porte di classe 0 di reazione al fuoco italiana o di euroclasse A1"
        derogaClasse0 = New ctrDeroga
        Me.Aggiungi(chkClasse0, derogaClasse0)

        cmbResistenza = New CompilaCombo(GetType(CompilazioneSezione.TIPO_EI), CompilazioneSezione.TIPO_EI.EI_30)
        cmbResistenza.Testo = "Resistenza al fuoco"
        derogaResistenza = New ctrDeroga
        Me.Aggiungi(cmbResistenza, derogaResistenza)

        chkAutoChiusura = New CompilaCheckBox(False)
        chkAutoChiusura.Testo = "Porte dotate di dispositivo di auto-chiusura comandate da un sistema di rivelazione incendi e/o di gas"
        derogaAutoChiusura = New ctrDeroga
        Me.Aggiungi(chkAutoChiusura, derogaAutoChiusura)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaLarghezza.New_Load("7.2.5", "1.b")
        derogaClasse0.New_Load("7.2.5", "1.c")
        derogaResistenza.New_Load("7.2.5", "1.d")
        derogaAutoChiusura.New_Load("7.2.5", "1.e")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Answers are copied into Sezione first, so validation sees the values currently on
        ' screen.
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped and the rest still run.
        On Error Resume Next
        With Me.Sezione
            cmbAccessoEsterno.SelectedValue = .Accesso
            cmbLarghezza.SelectedValue = .Larghezza
            chkClasse0.Checked = .Classe0
            cmbResistenza.SelectedValue = .Resistenza
            chkAutoChiusura.Checked = .AutoChiusura
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' Disabled controls are still copied, so a value entered before a control was disabled is
        ' kept in Sezione.
        On Error Resume Next
        With Me.Sezione
            .Accesso = cmbAccessoEsterno.SelectedValue
            .Larghezza = cmbLarghezza.SelectedValue
            .Classe0 = chkClasse0.Checked
            .Resistenza = cmbResistenza.SelectedValue
            .AutoChiusura = chkAutoChiusura.Checked
        End With

    End Sub

    ''' <summary>
    ''' Class 0 applies only to esterno access with gtGrande width. If either combo has no
    ''' selection, the checkbox stays disabled.
    ''' </summary>
    Private Sub enablechkClasse0()
        ' Both HasValue checks come first so that Value is never read on an empty selection;
        ' AndAlso stops at the first false term.
        If cmbAccessoEsterno.SelectedValue.HasValue AndAlso cmbLarghezza.SelectedValue.HasValue AndAlso cmbAccessoEsterno.SelectedValue.Value = CompilazioneSezione74_7_2_5.TIPO_ACCESSO_7.esterno AndAlso cmbLarghezza.SelectedValue.Value = CompilazioneSezione74_7_2_5.TIPO_LARGHEZZA_PORTA_7.piu09 Then
            chkClasse0.Enabled = True
        Else
            chkClasse0.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fire resistance and self-closing apply only to zonapasti access with gtGrande width. Both
    ''' controls are always enabled or disabled together.
    ''' </summary>
    Private Sub enablecmbResistenza()
        ' Same shape as enablechkClasse0 but tests for zonapasti. With esterno and piu09, this
        ' branch disables both controls while enablechkClasse0 enables the checkbox.
        If cmbAccessoEsterno.SelectedValue.HasValue AndAlso cmbLarghezza.SelectedValue.HasValue AndAlso cmbAccessoEsterno.SelectedValue.Value = CompilazioneSezione74_7_2_5.TIPO_ACCESSO_7.zonapasti AndAlso cmbLarghezza.SelectedValue.Value = CompilazioneSezione74_7_2_5.TIPO_LARGHEZZA_PORTA_7.piu09 Then
            cmbResistenza.Enabled = True
            chkAutoChiusura.Enabled = True
        Else
            cmbResistenza.Enabled = False
            chkAutoChiusura.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Both enable methods run on every change, because each one depends on both combos.
    ''' </summary>
    Private Sub cmbLarghezza_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLarghezza.SelectedIndexChanged
        Me.enablechkClasse0()
        Me.enablecmbResistenza()
    End Sub

    ''' <summary>
    ''' Mirrors the width handler, so a change to either combo re-evaluates both groups of dependent
    ''' controls.
    ''' </summary>
    Private Sub cmbAccessoEsterno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAccessoEsterno.SelectedIndexChanged
        Me.enablechkClasse0()
        Me.enablecmbResistenza()
    End Sub
End Class
