' Builds the form for one fire-safety section with an external-access checkbox, a door-width combo
' and a class-0 door checkbox. The width combo and the class-0 checkbox each have a derogation
' panel. SettaSezione must supply the section object before ReLoad, which copies its values into
' the controls. Controlla copies the values back before the base check. The class-0 checkbox is
' enabled only while external access is ticked and the width value is 1, and this is recomputed
' whenever either of those two controls changes.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_1_5
    Inherits ctrCompilazioneBase

    Private WithEvents chkAccessoEsterno As CompilaCheckBox
    Private chkPorteClasse0 As CompilaCheckBox
    Private WithEvents cmbLarghezza As CompilaCombo
    Private derogaLarghezza As ctrDeroga
    Private derogaPorteClasse0 As ctrDeroga

    ''' <summary>
    ''' Section object edited by this form. SettaSezione assigns it, and the two copy methods read
    ''' and write it.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_7_1_5

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkAccessoEsterno = New CompilaCheckBox
        chkAccessoEsterno.Testo = "Accesso dall'esterno"
        Aggiungi(chkAccessoEsterno)

        cmbLarghezza = New CompilaCombo(GetType(CompilazioneSezione74_7_1_5.TIPO_LARGHEZZA_PORTA_SETTE), 0)
        cmbLarghezza.Testo = "Larghezza porta"
        derogaLarghezza = New ctrDeroga
        Aggiungi(cmbLarghezza, derogaLarghezza)

        chkPorteClasse0 = New CompilaCheckBox(False)
        chkPorteClasse0.Testo = "Porte di classe 0 di reazione al fuoco italiana o di euroclasse A1"
        derogaPorteClasse0 = New ctrDeroga
        Aggiungi(chkPorteClasse0, derogaPorteClasse0)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaLarghezza.New_Load("7.1.5", "1.b")
        derogaPorteClasse0.New_Load("7.1.5", "1.c")
    End Sub

    ''' <summary>
    ''' Da il via alla fase di controllo della sezione
    ''' </summary>
    ''' <returns>FALSE se il controllo non da errori, TRUE altrimenti</returns>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Any failing assignment is skipped and the next line runs, for example when Sezione is
        ' still Nothing or a value doesn't fit the control, so a partly filled form raises no
        ' error.
        On Error Resume Next
        With Sezione
            chkAccessoEsterno.Checked = .AccessoEsterno
            chkPorteClasse0.Checked = .PorteClasse0
            cmbLarghezza.SelectedValue = .Larghezza
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .AccessoEsterno = chkAccessoEsterno.Checked
            .PorteClasse0 = chkPorteClasse0.Checked
            .Larghezza = cmbLarghezza.SelectedValue
        End With
    End Sub

    Private Sub enablechkPorteClasse0()
        ' AndAlso stops before comparing a Nothing state or selection. For example, ticking
        ' external access with width value 1 enables the checkbox, while width 0 or an unticked
        ' box disables it.
        Dim enableLar = (chkAccessoEsterno.Checked IsNot Nothing AndAlso chkAccessoEsterno.Checked AndAlso _
        cmbLarghezza.SelectedValue IsNot Nothing AndAlso cmbLarghezza.SelectedValue = 1UL)
        If enableLar Then
            chkPorteClasse0.Enabled = True
        Else
            chkPorteClasse0.Enabled = False
        End If
    End Sub

    Private Sub cmbLarghezza_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLarghezza.SelectedIndexChanged
        enablechkPorteClasse0()
    End Sub

    Private Sub chkAccessoEsterno_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAccessoEsterno.CheckedChanged
        enablechkPorteClasse0()
    End Sub
End Class
