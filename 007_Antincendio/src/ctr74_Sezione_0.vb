' Data-entry panel for one compilation section: it lays out combos, checkboxes and kW numeric
' fields, copies values from a CompilazioneSezione74 into them on ReLoad, and copies them back on
' Controlla. The base class drives the lifecycle. Init_Controllo builds the controls, and
' SettaSezione stores the section that ScriviCampiNelControllo and LeggiCampiDalControllo both
' work on. Each appliance group has a presence checkbox whose CheckedChanged handler enables or
' disables that group's location combo and Qtot field. Checkbox and most combo changes report
' through RaiseModificaImportante.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Archivi.Antincendio.CompilazioneSezione74

Public Class ctr74_Sezione_0
    Inherits ctrCompilazioneBase

#Region "Controlli"
    Private WithEvents cmbImpianto As CompilaCombo
    Private WithEvents cmbDensitàGas As CompilaCombo
    Private WithEvents chkClimatizzazione As CompilaCheckBox
    Private WithEvents cmbLuogoImpianto As CompilaCombo
    ''' <summary>
    ''' The portata fields have no WithEvents because no handler listens to them; their Enabled
    ''' state follows their group's checkbox.
    ''' </summary>
    Private txtPortataImpianto As CompilaNumero

    Private WithEvents chkGeneratori As CompilaCheckBox
    Private WithEvents cmbLuogoGeneratori As CompilaCombo
    Private txtPortataGeneratori As CompilaNumero

    Private WithEvents chkNastriRadianti As CompilaCheckBox
    Private WithEvents cmbLuogoNastri As CompilaCombo
    Private txtPortataNastri As CompilaNumero

    Private WithEvents chkApparecchiA As CompilaCheckBox
    Private txtPortataA As CompilaNumero

    Private WithEvents chkForni As CompilaCheckBox
    Private txtPortataForni As CompilaNumero

    Private WithEvents chkCucine As CompilaCheckBox
    Private WithEvents cmbLuogoCucine As CompilaCombo
    Private txtPortataCucine As CompilaNumero
#End Region
    ''' <summary>
    ''' Set only by SettaSezione. While it is Nothing, every member access inside the With blocks
    ''' fails, and On Error Resume Next skips each one silently instead of throwing.
    ''' </summary>
    Private Sezione As CompilazioneSezione74

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        ' Each combo is built from the enum type passed to it, so SelectedValue is exchanged with
        ' the matching enum-typed property of Sezione.
        cmbImpianto = New CompilaCombo(GetType(TIPO_IMPIANTO))
        cmbImpianto.Testo = "Impianto"
        Aggiungi(cmbImpianto)
        cmbDensitàGas = New CompilaCombo(GetType(TIPO_DENSITA_GAS))
        cmbDensitàGas.Testo = "Densità gas"
        Aggiungi(cmbDensitàGas)
        Aggiungi(New CompilaTitolo With {.Testo = "Climatizzazione edifici e ambienti"})
        chkClimatizzazione = New CompilaCheckBox
        chkClimatizzazione.Testo = "Climatizzazione presente"
        Aggiungi(chkClimatizzazione)
        cmbLuogoImpianto = New CompilaCombo(GetType(TIPO_LUOGO_INSTALLAZIONE_IMPIANTO))
        cmbLuogoImpianto.Testo = "Luoghi di installazione apparecchi"
        ' Starts disabled because the checkbox starts unchecked. If ReLoad later sets Checked to
        ' True, CheckedChanged fires and enables it; if the stored value is False, no event fires
        ' and the disabled state already matches.
        cmbLuogoImpianto.Enabled = False
        Aggiungi(cmbLuogoImpianto)
        txtPortataImpianto = New CompilaNumero
        txtPortataImpianto.Testo = "Portata termica dell'impianto (Qtot)"
        txtPortataImpianto.UnitàDiMisura = "kW"
        txtPortataImpianto.Enabled = False
        Aggiungi(txtPortataImpianto)
        Aggiungi(New CompilaTitolo With {.Testo = "Generatori ad aria calda"})
        chkGeneratori = New CompilaCheckBox
        chkGeneratori.Testo = "Generatori presenti"
        Aggiungi(chkGeneratori)
        cmbLuogoGeneratori = New CompilaCombo(GetType(TIPO_LUOGO_INSTALLAZIONE_GENERATORI))
        cmbLuogoGeneratori.Testo = "Luoghi di installazione apparecchi"
        cmbLuogoGeneratori.Enabled = False
        Aggiungi(cmbLuogoGeneratori)
        txtPortataGeneratori = New CompilaNumero
        txtPortataGeneratori.Testo = "Portata termica dell'impianto (Qtot)"
        txtPortataGeneratori.UnitàDiMisura = "kW"
        txtPortataGeneratori.Enabled = False
        Aggiungi(txtPortataGeneratori)
        Aggiungi(New CompilaTitolo With {.Testo = "Nastri radianti e moduli a tubi radianti"})
        chkNastriRadianti = New CompilaCheckBox
        chkNastriRadianti.Testo = "Nastri radianti presenti"
        Aggiungi(chkNastriRadianti)
        cmbLuogoNastri = New CompilaCombo(GetType(TIPO_LUOGO_INSTALLAZIONE_NASTRI))
        cmbLuogoNastri.Testo = "Luoghi di installazione apparecchi"
        cmbLuogoNastri.Enabled = False
        Aggiungi(cmbLuogoNastri)
        txtPortataNastri = New CompilaNumero
        txtPortataNastri.Testo = "Portata termica dell'impianto (Qtot)"
        txtPortataNastri.UnitàDiMisura = "kW"
        txtPortataNastri.Enabled = False
        Aggiungi(txtPortataNastri)
        Aggiungi(New CompilaTitolo With {.Testo = "Apparecchi di tipo A"})
        chkApparecchiA = New CompilaCheckBox
        chkApparecchiA.Testo = "Apparecchi presenti"
        Aggiungi(chkApparecchiA)
        txtPortataA = New CompilaNumero
        txtPortataA.Testo = "Portata termica dell'impianto (Qtot)"
        txtPortataA.UnitàDiMisura = "kW"
        txtPortataA.Enabled = False
        Aggiungi(txtPortataA)
        Aggiungi(New CompilaTitolo With {.Testo = "Forni ed altri laboratori artigiani"})
        chkForni = New CompilaCheckBox
        chkForni.Testo = "Forni presenti"
        Aggiungi(chkForni)
        txtPortataForni = New CompilaNumero
        txtPortataForni.Testo = "Portata termica dell'impianto (Qtot)"
        txtPortataForni.UnitàDiMisura = "kW"
        txtPortataForni.Enabled = False
        Aggiungi(txtPortataForni)
        Aggiungi(New CompilaTitolo With {.Testo = "Impianti per cucine"})
        chkCucine = New CompilaCheckBox
        chkCucine.Testo = "Cucine presenti"
        Aggiungi(chkCucine)
        cmbLuogoCucine = New CompilaCombo(GetType(TIPO_LUOGO_INSTALLAZIONE_CUCINE))
        cmbLuogoCucine.Testo = "Luoghi di installazione apparecchi"
        cmbLuogoCucine.Enabled = False
        Aggiungi(cmbLuogoCucine)
        txtPortataCucine = New CompilaNumero
        txtPortataCucine.Testo = "Portata termica dell'impianto (Qtot)"
        txtPortataCucine.UnitàDiMisura = "kW"
        txtPortataCucine.Enabled = False
        Aggiungi(txtPortataCucine)
    End Sub

    ''' <summary>
    ''' The parameter is the base type but the field is CompilazioneSezione74, so the assignment is
    ''' an implicit narrowing conversion; an object of another type raises InvalidCastException
    ''' here.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' The base reload runs first, then the controls are filled. Setting Checked or SelectedValue
    ''' to a different value fires the handlers below, which updates Enabled states and also calls
    ''' RaiseModificaImportante during loading.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
    End Sub

    ''' <summary>
    ''' Control values are copied into Sezione before the base check runs, so that check sees what
    ''' is currently on screen.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment, for example a value the combo cannot select, is skipped and the
        ' next field is still loaded, so one bad value does not block the rest.
        On Error Resume Next
        With Sezione
            cmbImpianto.SelectedValue = .Impianto
            cmbDensitàGas.SelectedValue = .DensitàGas
            chkClimatizzazione.Checked = .Climatizzazione
            cmbLuogoImpianto.SelectedValue = .LuogoImpianto
            txtPortataImpianto.Value = .PortataImpianto
            chkGeneratori.Checked = .Generatori
            cmbLuogoGeneratori.SelectedValue = .LuogoGneratori
            txtPortataGeneratori.Value = .PortataGeneratori
            chkNastriRadianti.Checked = .NastriRadianti
            cmbLuogoNastri.SelectedValue = .LuogoNastri
            txtPortataNastri.Value = .PortataNastri
            chkApparecchiA.Checked = .ApparecchiA
            txtPortataA.Value = .PortataA
            chkForni.Checked = .Forni
            txtPortataForni.Value = .PortataForni
            chkCucine.Checked = .Cucine
            cmbLuogoCucine.SelectedValue = .LuogoCucine
            txtPortataCucine.Value = .PortataCucine
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()

        ' Disabled controls are still read, so a group's location and portata are written back
        ' even when its presence checkbox is unchecked; unchecking hides nothing from Sezione.
        On Error Resume Next

        ' Any failing property assignment is skipped, and that Sezione property keeps its previous
        ' value.
        With Sezione
            .Impianto = cmbImpianto.SelectedValue
            .DensitàGas = cmbDensitàGas.SelectedValue
            .Climatizzazione = chkClimatizzazione.Checked
            .LuogoImpianto = cmbLuogoImpianto.SelectedValue
            .PortataImpianto = txtPortataImpianto.Value
            .Generatori = chkGeneratori.Checked
            .LuogoGneratori = cmbLuogoGeneratori.SelectedValue
            .PortataGeneratori = txtPortataGeneratori.Value
            .NastriRadianti = chkNastriRadianti.Checked
            .LuogoNastri = cmbLuogoNastri.SelectedValue
            .PortataNastri = txtPortataNastri.Value
            .ApparecchiA = chkApparecchiA.Checked
            .PortataA = txtPortataA.Value
            .Forni = chkForni.Checked
            .PortataForni = txtPortataForni.Value
            .Cucine = chkCucine.Checked
            .LuogoCucine = cmbLuogoCucine.SelectedValue
            .PortataCucine = txtPortataCucine.Value
        End With
    End Sub
#Region "Gestione Eventi"

    Private Sub chkClimatizzazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkClimatizzazione.CheckedChanged
        ' Checked = True evaluates to a Boolean, so unchecking sets both Enabled flags to False
        ' and checking sets them to True; the values already entered stay in the controls.
        cmbLuogoImpianto.Enabled = chkClimatizzazione.Checked = True
        txtPortataImpianto.Enabled = chkClimatizzazione.Checked = True
        RaiseModificaImportante()
    End Sub

    ''' <summary>
    ''' Same pattern as climatization: the checkbox gates the generators' location combo and Qtot
    ''' field.
    ''' </summary>
    Private Sub chkGeneratori_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkGeneratori.CheckedChanged
        cmbLuogoGeneratori.Enabled = chkGeneratori.Checked = True
        txtPortataGeneratori.Enabled = chkGeneratori.Checked = True
        RaiseModificaImportante()
    End Sub

    ''' <summary>
    ''' Same pattern for radiant strips: the checkbox gates its location combo and Qtot field.
    ''' </summary>
    Private Sub chkNastriRadianti_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkNastriRadianti.CheckedChanged
        cmbLuogoNastri.Enabled = chkNastriRadianti.Checked = True
        txtPortataNastri.Enabled = chkNastriRadianti.Checked = True
        RaiseModificaImportante()
    End Sub

    Private Sub chkApparecchiA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkApparecchiA.CheckedChanged
        ' Type A appliances have no location combo, so only the Qtot field is gated.
        txtPortataA.Enabled = chkApparecchiA.Checked = True
        RaiseModificaImportante()
    End Sub

    Private Sub chkForni_CheckedChanged(sender As Object, e As EventArgs) Handles chkForni.CheckedChanged
        ' Ovens also have no location combo; only their Qtot field follows the checkbox.
        txtPortataForni.Enabled = chkForni.Checked = True
        RaiseModificaImportante()
    End Sub

    Private Sub chkCucine_CheckedChanged(sender As Object, e As EventArgs) Handles chkCucine.CheckedChanged
        ' Kitchens gate both a location combo and a Qtot field, like the first three groups.
        cmbLuogoCucine.Enabled = chkCucine.Checked = True
        txtPortataCucine.Enabled = chkCucine.Checked = True
        RaiseModificaImportante()
    End Sub

    ''' <summary>
    ''' One shared handler for the density and location combos. cmbImpianto is not in the Handles
    ''' list, so changing the plant type raises no RaiseModificaImportante, and neither do edits to
    ''' the numeric fields.
    ''' </summary>
    Private Sub cmb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDensitàGas.SelectedIndexChanged,
        cmbLuogoImpianto.SelectedIndexChanged, cmbLuogoGeneratori.SelectedIndexChanged,
         cmbLuogoNastri.SelectedIndexChanged, cmbLuogoCucine.SelectedIndexChanged
        RaiseModificaImportante()
    End Sub
#End Region
End Class
