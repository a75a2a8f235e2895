' Edits the seven answers of section 7.3.3 of the fire-safety form, each shown above its own
' deroga panel. Init_Controllo builds the fields and SettaSezione stores the section object.
' ReLoad copies the stored values into the fields and loads each panel with its section and item
' keys. Controlla copies the fields back before the base check. The separation check box enables
' or disables the two fields that depend on it.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_7_3_3
    Inherits ctrCompilazioneBase

    Private chkCompartimentoAnticendio As CompilaCheckBox
    Private cmbRPortanti As CompilaCombo
    Private cmbREISeparanti As CompilaCombo
    Private WithEvents chkSeparazione As CompilaCheckBox
    Private txtQuota As CompilaNumero
    Private chkSeparazioneA1 As CompilaCheckBox
    Private chkCappe As CompilaCheckBox
    Private derogaCompartimentoAnticendio As ctrDeroga
    Private derogaRPortanti As ctrDeroga
    Private derogaREISeparanti As ctrDeroga
    Private derogaSeparazione As ctrDeroga
    Private derogaQuota As ctrDeroga
    Private derogaSeparazioneA1 As ctrDeroga
    Private derogaCappe As ctrDeroga
    ''' <summary>
    ''' Typed view of the section that both copy routines read and write. It stays Nothing until
    ''' SettaSezione runs.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_7_3_3

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        chkCompartimentoAnticendio = New CompilaCheckBox(False)
        chkCompartimentoAnticendio.Testo = "Locali costituiscono compartimento antincendio"
        derogaCompartimentoAnticendio = New ctrDeroga
        Aggiungi(chkCompartimentoAnticendio, derogaCompartimentoAnticendio)
        cmbRPortanti = New CompilaCombo(GetType(CompilazioneSezione.TIPO_R), 0, 1, 2, 3, 4)
        cmbRPortanti.Testo = "Resistenza al fuoco delle strutture portanti"
        derogaRPortanti = New ctrDeroga
        Aggiungi(cmbRPortanti, derogaRPortanti)
        cmbREISeparanti = New CompilaCombo(GetType(CompilazioneSezione.TIPO_REI), 0, 1, 2, 3, 4)
        cmbREISeparanti.Testo = "Resistenza al fuoco degli elementi separanti"
        derogaREISeparanti = New ctrDeroga
        Aggiungi(cmbREISeparanti, derogaREISeparanti)
        chkSeparazione = New CompilaCheckBox(False)
        chkSeparazione.Testo = "Presenza di separazione verticale tra zona cucina e zona consumazione pasti"
        derogaSeparazione = New ctrDeroga
        Aggiungi(chkSeparazione, derogaSeparazione)
        ' Unlike the check boxes, the quota field is given a deroga condition (OnMinore) and the
        ' value 2.2 in its constructor, with metres as its unit.
        txtQuota = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 2.2)
        txtQuota.Testo = "Quota dal pavimento"
        txtQuota.UnitàDiMisura = "m"
        derogaQuota = New ctrDeroga
        Aggiungi(txtQuota, derogaQuota)
        chkSeparazioneA1 = New CompilaCheckBox(False)
        chkSeparazioneA1.Testo = "Separazione verticale in materiale di classe di reazione al fuoco 0 italiana o in euroclasse A1"
        derogaSeparazioneA1 = New ctrDeroga
        Aggiungi(chkSeparazioneA1, derogaSeparazioneA1)
        chkCappe = New CompilaCheckBox(False)
        chkCappe.Testo = "Cappe in materiale di classe di reazione al fuoco 0 italiana o euroclasse A1 dotate di filtri per grassi e di dispositivi di raccolta delle condense"
        derogaCappe = New ctrDeroga
        Aggiungi(chkCappe, derogaCappe)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        ' The assignment narrows the base section to CompilazioneSezione74_7_3_3 at run time, so a
        ' section of any other type throws InvalidCastException here.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ' The stored answers are written into the fields first, and only then are the deroga
        ' panels loaded.
        ScriviCampiNelControllo()

        ' Each panel gets the section key and the item key of the field it sits under; for
        ' example, the quota panel uses item 3.e.
        derogaCompartimentoAnticendio.New_Load("7.3.3", "1")
        derogaRPortanti.New_Load("7.3.3", "2.b")
        derogaREISeparanti.New_Load("7.3.3", "2.c")
        derogaSeparazione.New_Load("7.3.3", "3.d")
        derogaQuota.New_Load("7.3.3", "3.e")
        derogaSeparazioneA1.New_Load("7.3.3", "3.f")
        derogaCappe.New_Load("7.3.3", "4")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Copying the fields into Sezione first means that Sezione holds what is on screen by the
        ' time the base check runs.
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Under On Error Resume Next, a field that fails to take its stored value is skipped, and
        ' the remaining fields are still filled.
        On Error Resume Next
        With Sezione
            chkCompartimentoAnticendio.Checked = .CompartimentoAnticendio
            cmbRPortanti.SelectedValue = .RPortanti
            cmbREISeparanti.SelectedValue = .REISeparanti
            chkSeparazione.Checked = .Separazione
            txtQuota.Value = .Quota
            chkSeparazioneA1.Checked = .SeparazioneA1
            chkCappe.Checked = .Cappe
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' The same rule holds in reverse: an assignment that fails leaves that property unchanged,
        ' and the rest are still read. Disabled fields are read too, so their last values are kept
        ' in the section.
        On Error Resume Next
        With Sezione
            .CompartimentoAnticendio = chkCompartimentoAnticendio.Checked
            .RPortanti = cmbRPortanti.SelectedValue
            .REISeparanti = cmbREISeparanti.SelectedValue
            .Separazione = chkSeparazione.Checked
            .Quota = txtQuota.Value
            .SeparazioneA1 = chkSeparazioneA1.Checked
            .Cappe = chkCappe.Checked
        End With
    End Sub

    Private Sub chkSeparazione_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSeparazione.CheckedChanged
        ' Checked is nullable, and only True enables the quota and the A1 check box. Nothing or
        ' False disables both without clearing their values.
        txtQuota.Enabled = (chkSeparazione.Checked.HasValue AndAlso chkSeparazione.Checked.Value)
        chkSeparazioneA1.Enabled = (chkSeparazione.Checked.HasValue AndAlso chkSeparazione.Checked.Value)

    End Sub


End Class
