' Builds the form for a section on fire compartmentation. It has a compartment checkbox and two
' combos, one for the R resistance of load-bearing structures and one for the REI resistance of
' separating elements, each with a derogation panel. ReLoad writes the section object set by
' SettaSezione into the controls and then loads the panels. Controlla reads the controls back into
' that object before the base check.
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione

Public Class ctr74_Sezione_7_2_3
    Inherits ctrCompilazioneBase

    Private chkCompartimentoAnticendio As CompilaCheckBox
    Private cmbRPortanti As CompilaCombo
    Private cmbREISeparanti As CompilaCombo
    Private derogaCompartimentoAnticendio As ctrDeroga
    Private derogaRPortanti As ctrDeroga
    Private derogaREISeparanti As ctrDeroga

    Private Sezione As CompilazioneSezione74_7_2_3

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkCompartimentoAnticendio = New CompilaCheckBox(False)
        chkCompartimentoAnticendio.Testo = "Locali costituiscono compartimento antincendio"
        derogaCompartimentoAnticendio = New ctrDeroga
        Aggiungi(chkCompartimentoAnticendio, derogaCompartimentoAnticendio)

        ' The combo is built from the TIPO_R type together with the value list 0 to 4, and the REI
        ' combo below uses the same list.
        cmbRPortanti = New CompilaCombo(GetType(CompilazioneSezione.TIPO_R), {0, 1, 2, 3, 4})
        cmbRPortanti.Testo = "Resistenza al fuoco delle strutture portanti"
        derogaRPortanti = New ctrDeroga
        Aggiungi(cmbRPortanti, derogaRPortanti)

        cmbREISeparanti = New CompilaCombo(GetType(CompilazioneSezione.TIPO_REI), {0, 1, 2, 3, 4})
        cmbREISeparanti.Testo = "Resistenza al fuoco degli elementi separanti"
        derogaREISeparanti = New ctrDeroga
        Aggiungi(cmbREISeparanti, derogaREISeparanti)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ScriviCampiNelControllo()

        derogaCompartimentoAnticendio.New_Load("7.2.3", "1")
        derogaRPortanti.New_Load("7.2.3", "2.b")
        derogaREISeparanti.New_Load("7.2.3", "2.c")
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
        ' Each statement stands alone under On Error Resume Next. A failing assignment, for
        ' example a stored value the combo can't select, skips only that control, and the rest are
        ' still filled.
        On Error Resume Next
        With Sezione
            chkCompartimentoAnticendio.Checked = .CompartimentoAnticendio
            cmbRPortanti.SelectedValue = .RPortanti
            cmbREISeparanti.SelectedValue = .REISeparanti
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            .CompartimentoAnticendio = chkCompartimentoAnticendio.Checked
            ' SelectedValue is converted implicitly to the property's type. If the conversion
            ' fails, that property keeps its previous value and the next line runs.
            .RPortanti = cmbRPortanti.SelectedValue
            .REISeparanti = cmbREISeparanti.SelectedValue
        End With
    End Sub

End Class
