' Edits section 7.3.5: the access type, the door width and whether the doors are of class 0 or A1,
' reusing the access and width enums of section 7.2.5. The access choice gates the width combo,
' and the width gates the class check box. Values go through the same ReLoad and Controlla cycle
' as the other sections.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_3_5
    Inherits ctrCompilazioneBase

    Private WithEvents cmbAccessoEsterno As CompilaCombo
    Private WithEvents cmbLarghezza As CompilaCombo
    Private chkClasse0 As CompilaCheckBox
    Private derogaLarghezza As ctrDeroga
    Private derogaPorteClasse0 As ctrDeroga
    Private Sezione As CompilazioneSezione74_7_3_5

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ' The access combo has no deroga panel; through its change handler, it only decides
        ' whether the width can be edited.
        cmbAccessoEsterno = New CompilaCombo(GetType(CompilazioneSezione74_7_2_5.TIPO_ACCESSO_7))
        cmbAccessoEsterno.Testo = "Accesso"
        Aggiungi(cmbAccessoEsterno)

        cmbLarghezza = New CompilaCombo(GetType(CompilazioneSezione74_7_2_5.TIPO_LARGHEZZA_PORTA_7), 0)
        cmbLarghezza.Testo = "Larghezza porta"
        derogaLarghezza = New ctrDeroga
        Aggiungi(cmbLarghezza, derogaLarghezza)
        chkClasse0 = New CompilaCheckBox(False)
        chkClasse0.Testo = "Porte di classe 0 di reazione al fuoco italiana o di euroclasse A1"
        derogaPorteClasse0 = New ctrDeroga
        Aggiungi(chkClasse0, derogaPorteClasse0)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        ' Only the width and the door class have panels, loaded with items 1.b and 1.c.
        derogaLarghezza.New_Load("7.3.5", "1.b")
        derogaPorteClasse0.New_Load("7.3.5", "1.c")
    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Under On Error Resume Next, a failing assignment is skipped, and the other two fields
        ' are still filled.
        On Error Resume Next
        With Sezione
            cmbAccessoEsterno.SelectedValue = .Accesso
            chkClasse0.Checked = .Classe0
            cmbLarghezza.SelectedValue = .Larghezza
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .Accesso = cmbAccessoEsterno.SelectedValue
            .Classe0 = chkClasse0.Checked
            .Larghezza = cmbLarghezza.SelectedValue
        End With
    End Sub

    Private Sub cmbAccessoEsterno_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbAccessoEsterno.SelectedIndexChanged
        ' The width combo is editable only when the access value is 0. No choice, or any other
        ' value, disables it without clearing its selection.
        cmbLarghezza.Enabled = cmbAccessoEsterno.SelectedValue.HasValue AndAlso cmbAccessoEsterno.SelectedValue.Value = 0
    End Sub

    Private Sub cmbLarghezza_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbLarghezza.SelectedIndexChanged
        ' Likewise, the class check box is enabled only for width value 1. This depends only on
        ' the width value, not on whether the width combo is currently enabled.
        chkClasse0.Enabled = (cmbLarghezza.SelectedValue.HasValue AndAlso cmbLarghezza.SelectedValue.Value = 1)
    End Sub
End Class
