' Edits the compartment and fire-resistance data of a fire-safety section through a checkbox and
' two combos filled from the TIPO_R and TIPO_REI enumerations. Each control is paired with a
' derogation panel bound to point 1, 2.b or 2.c of 6.1.3. ReLoad pushes the stored values into the
' controls before binding the panels, and Controlla pulls them back into the section before the
' base validation.
Imports TERMOLOG.Archivi.Antincendio

Partial Public Class ctr74_Sezione_6_1_3
    Inherits ctrCompilazioneBase


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.chkCompartimentoAnticendio = New CompilaCheckBox(False)
        chkCompartimentoAnticendio.Testo = "Locali costituiscono compartimento antincendio"
        Me.derogaCompartimentoAnticendio = New ctrDeroga
        Aggiungi(chkCompartimentoAnticendio, derogaCompartimentoAnticendio)

        ' The combo is built from the enum type, so its SelectedValue is what
        ' LeggiCampiDalControllo assigns directly to RPortanti.
        Me.cmbRPortanti = New CompilaCombo(GetType(CompilazioneSezione.TIPO_R), 0)
        cmbRPortanti.Testo = "Resistenza al fuoco delle strutture portanti"
        Me.derogaRPortanti = New ctrDeroga
        Aggiungi(cmbRPortanti, derogaRPortanti)

        Me.cmbREISeparanti = New CompilaCombo(GetType(CompilazioneSezione.TIPO_REI), 0, 1)
        cmbREISeparanti.Testo = "Resistenza al fuoco degli elementi separanti"
        Me.derogaREISeparanti = New ctrDeroga
        Aggiungi(cmbREISeparanti, derogaREISeparanti)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaCompartimentoAnticendio.New_Load("6.1.3", "1")
        derogaRPortanti.New_Load("6.1.3", "2.b")
        derogaREISeparanti.New_Load("6.1.3", "2.c")

    End Sub

    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Errors are swallowed line by line, so a stored value that a combo cannot select does not
        ' stop the remaining fields from loading.
        On Error Resume Next
        With Me.Sezione
            chkCompartimentoAnticendio.Checked = .CompartimentoAnticendio
            cmbRPortanti.SelectedValue = .RPortanti
            cmbREISeparanti.SelectedValue = .REISeparanti
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Me.Sezione
            .CompartimentoAnticendio = chkCompartimentoAnticendio.Checked
            .RPortanti = cmbRPortanti.SelectedValue
            .REISeparanti = cmbREISeparanti.SelectedValue
        End With
    End Sub


#Region " Sezione Compilazione "
    ''' <summary>
    ''' Typed section record shared by the two copy helpers; SettaSezione assigns it from the
    ''' base-class argument.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_6_1_3

    Private chkCompartimentoAnticendio As CompilaCheckBox
    Private cmbRPortanti As CompilaCombo
    Private cmbREISeparanti As CompilaCombo

    Private derogaCompartimentoAnticendio As ctrDeroga
    Private derogaRPortanti As ctrDeroga
    Private derogaREISeparanti As ctrDeroga

#End Region

End Class
