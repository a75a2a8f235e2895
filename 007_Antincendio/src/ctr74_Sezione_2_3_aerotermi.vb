' Two data-entry panels for a fire-prevention form: one for air ducts (section 2.3.1) and one for
' fire dampers and air recirculation (section 2.3.2). Each derives from ctrCompilazioneBase and
' works the same way. Init_Controllo builds the fields with Aggiungi and pairs some of them with a
' ctrDeroga panel. SettaSezione stores the section data object, and ReLoad copies that object into
' the fields before giving each deroga panel its section and paragraph code. Controlla copies the
' fields back into the object before the base check runs. Handlers on tri-state checkboxes, whose
' Checked is a nullable Boolean, enable or disable the dependent fields.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_2_3_1
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' Typed section object that both field-copy routines read and write; it is Nothing until
    ''' SettaSezione runs.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_2_3_1

    Private cmbCondotteAerotermiche As CompilaCheckBox
    Private WithEvents chkPreisolate As CompilaCheckBox
    Private chkClasseNonPreisolate As CompilaCheckBox
    Private chkClassePreisolate As CompilaCheckBox
    Private chkIncombustibile As CompilaCheckBox
    Private txtSpessore As CompilaNumero
    Private WithEvents txtLunghezza As CompilaNumero
    Private WithEvents txtDiametro As CompilaNumero
    Private chkClasseFuoco As CompilaCheckBox
    Private chkClasseIsolanti As CompilaCheckBox
    Private WithEvents chkAttraversanoPareti As CompilaCheckBox
    Private chkSpazioSigillato As CompilaCheckBox
    Private WithEvents listAttraversamentoCondotte As CompilaScelta
    Private cmbREI As CompilaCombo

    ''' <summary>
    ''' Each deroga panel is attached to exactly one field through Aggiungi, and ReLoad gives it a
    ''' paragraph code.
    ''' </summary>
    Private derogaClasseNonPreisolate As ctrDeroga
    Private derogaClassePreisolate As ctrDeroga
    Private derogaSpessore As ctrDeroga
    Private derogaDiametro As ctrDeroga
    Private derogaClasseFuoco As ctrDeroga
    Private derogaClasseIsolanti As ctrDeroga
    Private derogaSpazioSigillato As ctrDeroga
    Private derogaREI As ctrDeroga

    ''' <summary>
    ''' Builds every field in display order; the base initialisation runs first so Aggiungi has its
    ''' container ready.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        cmbCondotteAerotermiche = New CompilaCheckBox
        cmbCondotteAerotermiche.Testo = "Condotte aerotermiche presenti"
        Aggiungi(cmbCondotteAerotermiche)

        chkPreisolate = New CompilaCheckBox
        chkPreisolate.Testo = "Condotte preisolate"
        Aggiungi(chkPreisolate)

        ' Starts disabled; chkPreisolate_CheckedChanged enables this field or chkClassePreisolate,
        ' depending on the answer.
        chkClasseNonPreisolate = New CompilaCheckBox(False)
        chkClasseNonPreisolate.Testo = "Condotte aerotermiche in materiale di classe di reazione al fuoco 0 italiana o in euroclasse A1"
        chkClasseNonPreisolate.Enabled = False

        derogaClasseNonPreisolate = New ctrDeroga
        Aggiungi(chkClasseNonPreisolate, derogaClasseNonPreisolate)

        chkClassePreisolate = New CompilaCheckBox(False)
        chkClassePreisolate.Testo = "Condotte aerotermiche In materiale di classe di reazione al fuoco 0-1 italiana o euroclasse A2-s1, d0 o B-s3, d0 "
        chkClassePreisolate.Enabled = False

        derogaClassePreisolate = New ctrDeroga
        Aggiungi(chkClassePreisolate, derogaClassePreisolate)

        chkIncombustibile = New CompilaCheckBox
        chkIncombustibile.Testo = "Superfici realizzate con materiale incombustibile"
        Aggiungi(chkIncombustibile)

        ' Created with the deroga condition OnMinore and the value 0.08, read in the mm unit set
        ' below.
        txtSpessore = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 0.08F)
        txtSpessore.Testo = "Spessore superfici"
        txtSpessore.UnitàDiMisura = "mm"
        derogaSpessore = New ctrDeroga
        Aggiungi(txtSpessore, derogaSpessore)

        ' Has no deroga panel of its own; its value only feeds the length-to-diameter check, whose
        ' message is set on txtDiametro.
        txtLunghezza = New CompilaNumero
        txtLunghezza.Testo = "Lunghezza giunti e tubi di raccordo (L)"
        txtLunghezza.UnitàDiMisura = "m"
        Aggiungi(txtLunghezza)

        txtDiametro = New CompilaNumero
        txtDiametro.Testo = "Diametro giunti e tubi di raccordo (d)"
        txtDiametro.UnitàDiMisura = "m"
        derogaDiametro = New ctrDeroga
        Aggiungi(txtDiametro, derogaDiametro)

        chkClasseFuoco = New CompilaCheckBox(False)
        chkClasseFuoco.Testo = "Giunti e tubi di raccordo di classe di reazione al fuoco 0, 0 - 1, 1 - 0, 1 - 1 o 1 italiana o euroclasse A1, A2 - s1, d0, B - s2, d0 B-s3, d0"
        derogaClasseFuoco = New ctrDeroga
        Aggiungi(chkClasseFuoco, derogaClasseFuoco)

        chkClasseIsolanti = New CompilaCheckBox(False)
        chkClasseIsolanti.Testo = "Condotte di classe 0 rivestite con materiali isolanti di classe di reazione al fuoco non superiore ad 1 o euroclasse B-s2, d0 B-s3, d0"
        derogaClasseIsolanti = New ctrDeroga
        Aggiungi(chkClasseIsolanti, derogaClasseIsolanti)

        chkAttraversanoPareti = New CompilaCheckBox
        chkAttraversanoPareti.Testo = "Condotte attraversano pareti e solai"
        Aggiungi(chkAttraversanoPareti)

        ' Stays disabled until chkAttraversanoPareti is answered yes.
        chkSpazioSigillato = New CompilaCheckBox(False)
        chkSpazioSigillato.Testo = "Spazio attorno alle condotte sigillato con materiale In classe 0 di reazione al fuoco italiana o euroclasse A2-s1, d0"
        chkSpazioSigillato.Enabled = False

        derogaSpazioSigillato = New ctrDeroga
        Aggiungi(chkSpazioSigillato, derogaSpazioSigillato)

        ' The choices come from the TIPO_ATTRAVERSAMENTO_CONDOTTE enum, and any selected choice
        ' enables cmbREI.
        listAttraversamentoCondotte = New CompilaScelta(GetType(CompilazioneSezione74_2_3_1.TIPO_ATTRAVERSAMENTO_CONDOTTE))
        listAttraversamentoCondotte.Testo = "Attraversamento condotte"
        Aggiungi(listAttraversamentoCondotte)

        ' Disabled at start; listAttraversamentoCondotte_ValueChanged enables it.
        cmbREI = New CompilaCombo(GetType(CompilazioneSezione.TIPO_REI), 0UI)
        cmbREI.Testo = "Resistenza al fuoco dell'attraversamento"
        cmbREI.Enabled = False

        derogaREI = New ctrDeroga
        Aggiungi(cmbREI, derogaREI)
    End Sub

    ''' <summary>
    ''' The base-typed argument is narrowed to CompilazioneSezione74_2_3_1 on assignment, so it must
    ''' be a section of that type.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' Fields are filled from Sezione before the deroga panels load. If the controls raise their
    ''' change events when values are assigned, the Enabled states follow the loaded data.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaClasseNonPreisolate.New_Load("2.3.1", "1.c")
        derogaClassePreisolate.New_Load("2.3.1", "1.d")
        derogaSpessore.New_Load("2.3.1", "1.f")
        derogaDiametro.New_Load("2.3.1", "1.h")
        derogaClasseFuoco.New_Load("2.3.1", "1.i")
        derogaClasseIsolanti.New_Load("2.3.1", "1.l")
        derogaSpazioSigillato.New_Load("2.3.1", "1.n")
        derogaREI.New_Load("2.3.1", "2")
    End Sub

    ''' <summary>
    ''' Copies the current field values into Sezione first, so the base check runs on what the user
    ''' entered rather than on the last loaded state.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    ''' <summary>
    ''' Reads no fields itself, so Sezione holds whatever the last Controlla call copied into it.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment, including every line when Sezione is Nothing, is skipped and the
        ' next field is still set, leaving that control unchanged.
        On Error Resume Next
        With Sezione
            cmbCondotteAerotermiche.Checked = .CondotteAerotermiche
            chkPreisolate.Checked = .Preisolate
            chkClasseNonPreisolate.Checked = .ClasseNonPreisolate
            chkClassePreisolate.Checked = .ClassePreisolate
            chkIncombustibile.Checked = .Incombustibile
            txtSpessore.Value = .Spessore
            txtLunghezza.Value = .Lunghezza
            txtDiametro.Value = .Diametro
            chkClasseFuoco.Checked = .ClasseFuoco
            chkClasseIsolanti.Checked = .ClasseIsolanti
            chkAttraversanoPareti.Checked = .AttraversanoPareti
            chkSpazioSigillato.Checked = .SpazioSigillato
            listAttraversamentoCondotte.Value = .AttraversamentoCondotte
            cmbREI.SelectedValue = .REI
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' Mirror of ScriviCampiNelControllo. A property whose assignment fails keeps its previous
        ' value instead of stopping the remaining copies.
        On Error Resume Next

        With Sezione
            .CondotteAerotermiche = cmbCondotteAerotermiche.Checked
            .Preisolate = chkPreisolate.Checked
            .ClasseNonPreisolate = chkClasseNonPreisolate.Checked
            .ClassePreisolate = chkClassePreisolate.Checked
            .Incombustibile = chkIncombustibile.Checked
            .Spessore = txtSpessore.Value
            .Lunghezza = txtLunghezza.Value
            .Diametro = txtDiametro.Value
            .ClasseFuoco = chkClasseFuoco.Checked
            .ClasseIsolanti = chkClasseIsolanti.Checked
            .AttraversanoPareti = chkAttraversanoPareti.Checked
            .SpazioSigillato = chkSpazioSigillato.Checked
            .AttraversamentoCondotte = listAttraversamentoCondotte.Value
            .REI = cmbREI.SelectedValue
        End With
    End Sub

    ''' <summary>
    ''' An unanswered checkbox disables both class fields. Yes enables only chkClassePreisolate and
    ''' No enables only chkClasseNonPreisolate, so exactly one is enabled once an answer is given.
    ''' </summary>
    Private Sub chkPreisolate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPreisolate.CheckedChanged
        If chkPreisolate.Checked Is Nothing Then
            chkClasseNonPreisolate.Enabled = False
            chkClassePreisolate.Enabled = False
            Exit Sub
        End If

        chkClasseNonPreisolate.Enabled = Not chkPreisolate.Checked.Value
        chkClassePreisolate.Enabled = chkPreisolate.Checked.Value
    End Sub

    ''' <summary>
    ''' Handles changes to either the length or the diameter, so the rule is re-checked whichever
    ''' value the user edits. The message is always placed on txtDiametro.
    ''' </summary>
    Private Sub txtDiametro_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLunghezza.ValueChanged, txtDiametro.ValueChanged
        On Error Resume Next

        Dim diametro As Single
        Dim lunghezza As Single

        ' The ratio cannot be judged without both values, so any earlier message is cleared.
        If txtLunghezza.Value Is Nothing OrElse txtDiametro.Value Is Nothing Then
            txtDiametro.SettaDeroga(String.Empty)
            Exit Sub
        End If

        diametro = txtDiametro.Value.Value
        lunghezza = txtLunghezza.Value.Value

        ' Example: with d = 0.1 m, an L of 0.6 exceeds 0.5 and sets the message, while an L of 0.5
        ' does not. With a diameter of 0, any positive length sets it.
        If lunghezza > 5 * diametro Then
            txtDiametro.SettaDeroga("La lunghezza non può essere superiore a 5 volte il diametro")
            Exit Sub
        End If

        ' Passing String.Empty clears any message left by an earlier out-of-range pair.
        txtDiametro.SettaDeroga(String.Empty)
    End Sub

    ''' <summary>
    ''' Only shows the diameter deroga panel; nothing in this class hides it again.
    ''' </summary>
    Private Sub txtDiametro_Deroga(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiametro.Deroga
        derogaDiametro.Visible = True
    End Sub

    ''' <summary>
    ''' An unanswered or No answer keeps the sealing question disabled; only Yes enables it.
    ''' </summary>
    Private Sub chkAttraversanoPareti_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAttraversanoPareti.CheckedChanged
        If chkAttraversanoPareti.Checked Is Nothing Then
            chkSpazioSigillato.Enabled = False
        Else
            chkSpazioSigillato.Enabled = chkAttraversanoPareti.Checked.Value
        End If
    End Sub

    ''' <summary>
    ''' Value is a collection of Boolean flags, one per choice. The REI combo is enabled when at
    ''' least one flag is True and disabled when none is.
    ''' </summary>
    Private Sub listAttraversamentoCondotte_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles listAttraversamentoCondotte.ValueChanged
        cmbREI.Enabled = listAttraversamentoCondotte.Value.Contains(True)
    End Sub
End Class


''' <summary>
''' Panel for section 2.3.2, built on the same load, copy and check cycle as the class above.
''' </summary>
Public Class ctr74_Sezione_2_3_2
    Inherits ctrCompilazioneBase

    Private Sezione As CompilazioneSezione74_2_3_2

    Private WithEvents chkSerrandeTagliafuoco As CompilaCheckBox
    Private cmbResistenzaFuoco As CompilaCombo
    Private WithEvents chkRicircolo As CompilaCheckBox
    Private chkImpiantoRilevazione As CompilaCheckBox
    Private chkSpegnimentoAuto As CompilaCheckBox
    Private chkEspulsioneAria As CompilaCheckBox

    Private derogaResistenzaFuoco As ctrDeroga
    Private derogaImpiantoRilevazione As ctrDeroga
    Private derogaSpegnimentoAuto As ctrDeroga
    Private derogaEspulsioneAria As ctrDeroga

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkSerrandeTagliafuoco = New CompilaCheckBox
        chkSerrandeTagliafuoco.Testo = "Serrande tagliafuoco presenti"
        Aggiungi(chkSerrandeTagliafuoco)

        ' Disabled at start; it is enabled only while chkSerrandeTagliafuoco is answered yes.
        cmbResistenzaFuoco = New CompilaCombo(GetType(CompilazioneSezione74_2_3_2.TIPO_RES_FUOCO), 0UI)
        cmbResistenzaFuoco.Testo = "Resistenza al fuoco"
        cmbResistenzaFuoco.Enabled = False

        derogaResistenzaFuoco = New ctrDeroga
        Aggiungi(cmbResistenzaFuoco, derogaResistenzaFuoco)

        chkRicircolo = New CompilaCheckBox
        chkRicircolo.Testo = "Attraversamento compartimenti antincendio con ricircolo dell'aria"
        Aggiungi(chkRicircolo)

        ' This and the next two checkboxes start disabled and are switched together by
        ' chkRicircolo_CheckedChanged.
        chkImpiantoRilevazione = New CompilaCheckBox(False)
        chkImpiantoRilevazione.Testo = "Serranza azionata da impianto di rilevazione e allarme incendio"
        chkImpiantoRilevazione.Enabled = False

        derogaImpiantoRilevazione = New ctrDeroga
        Aggiungi(chkImpiantoRilevazione, derogaImpiantoRilevazione)

        chkSpegnimentoAuto = New CompilaCheckBox(False)
        chkSpegnimentoAuto.Testo = "Spegnimento automatico del bruciatore"
        chkSpegnimentoAuto.Enabled = False

        derogaSpegnimentoAuto = New ctrDeroga
        Aggiungi(chkSpegnimentoAuto, derogaSpegnimentoAuto)

        chkEspulsioneAria = New CompilaCheckBox(False)
        chkEspulsioneAria.Testo = "Espulsione all'esterno dell'aria calda"
        chkEspulsioneAria.Enabled = False

        derogaEspulsioneAria = New ctrDeroga
        Aggiungi(chkEspulsioneAria, derogaEspulsioneAria)
    End Sub

    ''' <summary>
    ''' Narrows the base-typed argument to CompilazioneSezione74_2_3_2, so the section passed must
    ''' be of that type.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' The fields are written before the deroga panels receive their 2.3.2 paragraph codes.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaResistenzaFuoco.New_Load("2.3.2", "1")
        derogaImpiantoRilevazione.New_Load("2.3.2", "2.d")
        derogaSpegnimentoAuto.New_Load("2.3.2", "2.e")
        derogaEspulsioneAria.New_Load("2.3.2", "2.f")
    End Sub

    ''' <summary>
    ''' Pushes the field values into Sezione before the base check, the same as in section 2.3.1.
    ''' </summary>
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
            chkSerrandeTagliafuoco.Checked = .SerrandeTagliafuoco
            cmbResistenzaFuoco.SelectedValue = .ResistenzaFuoco
            chkRicircolo.Checked = .Ricircolo
            chkImpiantoRilevazione.Checked = .ImpiantoRilevazione
            chkSpegnimentoAuto.Checked = .SpegnimentoAuto
            chkEspulsioneAria.Checked = .EspulsioneAria
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next

        With Sezione
            .SerrandeTagliafuoco = chkSerrandeTagliafuoco.Checked
            .ResistenzaFuoco = cmbResistenzaFuoco.SelectedValue
            .Ricircolo = chkRicircolo.Checked
            .ImpiantoRilevazione = chkImpiantoRilevazione.Checked
            .SpegnimentoAuto = chkSpegnimentoAuto.Checked
            .EspulsioneAria = chkEspulsioneAria.Checked
        End With
    End Sub

    ''' <summary>
    ''' An unanswered checkbox disables the combo and also hides its deroga panel. A Yes or No
    ''' answer only sets Enabled and leaves the panel's visibility as it was.
    ''' </summary>
    Private Sub chkSerrandeTagliafuoco_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSerrandeTagliafuoco.CheckedChanged
        If chkSerrandeTagliafuoco.Checked Is Nothing Then
            cmbResistenzaFuoco.Enabled = False
            derogaResistenzaFuoco.Visible = False
            Exit Sub
        End If

        cmbResistenzaFuoco.Enabled = chkSerrandeTagliafuoco.Checked.Value
    End Sub

    ''' <summary>
    ''' All three dependent checks share one state. Unanswered or No disables them, and Yes enables
    ''' all three.
    ''' </summary>
    Private Sub chkRicircolo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRicircolo.CheckedChanged
        If chkRicircolo.Checked Is Nothing Then
            chkImpiantoRilevazione.Enabled = False
            chkSpegnimentoAuto.Enabled = False
            chkEspulsioneAria.Enabled = False
            Exit Sub
        End If

        chkImpiantoRilevazione.Enabled = chkRicircolo.Checked.Value
        chkSpegnimentoAuto.Enabled = chkRicircolo.Checked.Value
        chkEspulsioneAria.Enabled = chkRicircolo.Checked.Value
    End Sub
End Class
