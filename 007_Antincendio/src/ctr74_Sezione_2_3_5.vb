' Collects the extinguisher checks for item codes under 2.3.5: extinguishers serving appliances in
' the same room and, when the practice includes kitchens, how many class 5F, 25F, 40F and 75F
' extinguishers the cooking surface Sc needs. Init_Controllo builds the controls, SettaSezione
' supplies the CompilazioneSezione74_2_3_5 record, ReLoad sets which kitchen fields are usable and
' copies the record into the controls, and Controlla copies the controls back before the base
' check. Checkbox handlers enable dependent fields. A change to Sc or to any of the four counts
' reruns CalcolaEstenitori, which fills f5 to f75 and calls VerificaEstintori to set or clear the
' deroga message on the Sc field.
Partial Public Class ctr74_Sezione_2_3_5
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' Its CheckedChanged handler enables txtCarica and chkCapacitaEstinguente only while this
    ''' answer is True.
    ''' </summary>
    Private WithEvents chkApparecchiLocale As CompilaCheckBox
    Private txtCarica As CompilaNumero
    Private chkCapacitaEstinguente As CompilaCheckBox
    Private chkPosizioneUscita As CompilaCheckBox
    ''' <summary>
    ''' Answered False enables txtNumeroEstintori; True or no answer disables it.
    ''' </summary>
    Private WithEvents chkInferiore15 As CompilaCheckBox
    Private txtNumeroEstintori As CompilaNumero
    Private chkEstintoriBiossido As CompilaCheckBox
    ''' <summary>
    ''' Sc and the four count fields are WithEvents so that a change in any of them reruns the
    ''' conformity check through one shared handler.
    ''' </summary>
    Private WithEvents txtSuperficieCottura As CompilaNumero
    Private WithEvents txtEstintori5F As CompilaNumero
    Private WithEvents txtEstintori25F As CompilaNumero
    Private WithEvents txtEstintori40F As CompilaNumero
    Private WithEvents txtEstintori75F As CompilaNumero
    ''' <summary>
    ''' Each deroga control is paired with its field in Aggiungi and loaded in ReLoad with item
    ''' codes 1.b, 1.c, 1.d and 5 under 2.3.5.
    ''' </summary>
    Private derogaCarica As ctrDeroga
    Private derogaCapacitaEstinguente As ctrDeroga
    Private derogaPosizioneUscita As ctrDeroga
    Private derogaSuperficieCottura As ctrDeroga

    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_2_3_5

    ''' <summary>
    ''' Every control is created and passed to Aggiungi in turn; a call with a ctrDeroga pairs that
    ''' field with its deroga control, and a call without one adds the field alone.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        chkApparecchiLocale = New CompilaCheckBox()
        chkApparecchiLocale.Testo = "Presenza di uno o più apparecchi installati nello stesso locale"
        MyBase.Aggiungi(chkApparecchiLocale)

        txtCarica = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMaggiore, 6)
        txtCarica.Testo = "Carica nominale estintore"
        txtCarica.UnitàDiMisura = "kg o l"
        ' Starts disabled and stays so until chkApparecchiLocale is answered True.
        txtCarica.Enabled = False
        derogaCarica = New ctrDeroga()
        MyBase.Aggiungi(txtCarica, derogaCarica)

        chkCapacitaEstinguente = New CompilaCheckBox(False)
        chkCapacitaEstinguente.Testo = "Capacità estinguente almeno 34A 144B"
        chkCapacitaEstinguente.Enabled = False
        derogaCapacitaEstinguente = New ctrDeroga()
        MyBase.Aggiungi(chkCapacitaEstinguente, derogaCapacitaEstinguente)

        chkPosizioneUscita = New CompilaCheckBox(False)
        chkPosizioneUscita.Testo = "Posizionato in corrispondenza dell'uscita del locale"
        derogaPosizioneUscita = New ctrDeroga()
        MyBase.Aggiungi(chkPosizioneUscita, derogaPosizioneUscita)

        chkInferiore15 = New CompilaCheckBox()
        chkInferiore15.Testo = "Percorsi inferiori a 15 m da ciascun apparecchio"
        MyBase.Aggiungi(chkInferiore15)

        txtNumeroEstintori = New CompilaNumero()
        txtNumeroEstintori.Testo = "Numero di estentori da aggiungere"
        txtNumeroEstintori.NumeroDecimali = 0
        ' Starts disabled; only a False answer on chkInferiore15 enables it.
        txtNumeroEstintori.Enabled = False
        MyBase.Aggiungi(txtNumeroEstintori)

        chkEstintoriBiossido = New CompilaCheckBox()
        chkEstintoriBiossido.Testo = "Presenza di estintori a biossido di carbonio"
        MyBase.Aggiungi(chkEstintoriBiossido)

        ' Sc and the four count fields get no Enabled setting here; ReLoad sets it for all five
        ' from the kitchen flag.
        txtSuperficieCottura = New CompilaNumero()
        txtSuperficieCottura.Testo = "Superficie di cottura da proteggere (Sc)"
        txtSuperficieCottura.UnitàDiMisura = "mq"
        derogaSuperficieCottura = New ctrDeroga()
        MyBase.Aggiungi(txtSuperficieCottura, derogaSuperficieCottura)

        txtEstintori5F = New CompilaNumero()
        txtEstintori5F.Testo = "Numero estintori di classe 5F"
        txtEstintori5F.NumeroDecimali = 0
        MyBase.Aggiungi(txtEstintori5F)

        txtEstintori25F = New CompilaNumero()
        txtEstintori25F.Testo = "Numero estintori di classe 25F"
        txtEstintori25F.NumeroDecimali = 0
        MyBase.Aggiungi(txtEstintori25F)

        txtEstintori40F = New CompilaNumero()
        txtEstintori40F.Testo = "Numero estintori di classe 40F"
        txtEstintori40F.NumeroDecimali = 0
        MyBase.Aggiungi(txtEstintori40F)

        txtEstintori75F = New CompilaNumero()
        txtEstintori75F.Testo = "Numero estintori di classe 75F"
        txtEstintori75F.NumeroDecimali = 0
        MyBase.Aggiungi(txtEstintori75F)

    End Sub

    ''' <summary>
    ''' The parameter is the base record type, so the assignment is a narrowing conversion that
    ''' fails at run time if another section type is passed.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overloads Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' The kitchen fields are usable only when Cucine has a value and it is True; Nothing or
        ' False disables all five. DirectCast throws if the practice's section object is not a
        ' CompilazioneSezione74.
        If DirectCast(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).Cucine.HasValue AndAlso DirectCast(clPratica.Archivio.Pratica.CompilazioneSezione, TERMOLOG.Archivi.Antincendio.CompilazioneSezione74).Cucine.Value Then
            txtSuperficieCottura.Enabled = True
            txtEstintori5F.Enabled = True
            txtEstintori25F.Enabled = True
            txtEstintori40F.Enabled = True
            txtEstintori75F.Enabled = True
        Else
            txtSuperficieCottura.Enabled = False
            txtEstintori5F.Enabled = False
            txtEstintori25F.Enabled = False
            txtEstintori40F.Enabled = False
            txtEstintori75F.Enabled = False
        End If
        ' Enabled states are set before the record is written into the controls, and the deroga
        ' controls are loaded last, each with the 2.3.5 code and its item number.
        ScriviCampiNelControllo()
        derogaCarica.New_Load("2.3.5", "1.b")
        derogaCapacitaEstinguente.New_Load("2.3.5", "1.c")
        derogaPosizioneUscita.New_Load("2.3.5", "1.d")
        derogaSuperficieCottura.New_Load("2.3.5", "5")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The control values go into the record first, so it holds the current entries when the
        ' base check runs.
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        ' Adds nothing to the base; the record gets the control values only through
        ' LeggiCampiDalControllo in Controlla.
        MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Each failing assignment is skipped and the next one still runs; if Sezione is Nothing,
        ' no field is written and no error surfaces.
        On Error Resume Next
        With Me.Sezione
            chkApparecchiLocale.Checked = .ApparecchiLocale
            txtCarica.Value = .Carica
            chkCapacitaEstinguente.Checked = .CapacitaEstinguente
            chkPosizioneUscita.Checked = .PosizioneUscita
            chkInferiore15.Checked = .Inferiore15
            txtNumeroEstintori.Value = .NumeroEstintori
            chkEstintoriBiossido.Checked = .EstintoriBiossido
            txtSuperficieCottura.Value = .SuperficieCottura
            txtEstintori5F.Value = .Estintori5F
            txtEstintori25F.Value = .Estintori25F
            txtEstintori40F.Value = .Estintori40F
            txtEstintori75F.Value = .Estintori75F
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' Disabled fields are still copied, so a value left in a field that was later disabled is
        ' saved as it stands.
        On Error Resume Next
        With Me.Sezione
            .ApparecchiLocale = chkApparecchiLocale.Checked
            .Carica = txtCarica.Value
            .CapacitaEstinguente = chkCapacitaEstinguente.Checked
            .PosizioneUscita = chkPosizioneUscita.Checked
            .Inferiore15 = chkInferiore15.Checked
            .NumeroEstintori = txtNumeroEstintori.Value
            .EstintoriBiossido = chkEstintoriBiossido.Checked
            .SuperficieCottura = txtSuperficieCottura.Value
            .Estintori5F = txtEstintori5F.Value
            .Estintori25F = txtEstintori25F.Value
            .Estintori40F = txtEstintori40F.Value
            .Estintori75F = txtEstintori75F.Value
        End With
    End Sub

    ''' <summary>
    ''' Required counts per class, shared state: CalcolaEstenitori fills them and VerificaEstintori
    ''' reads them, so they are valid only right after a CalcolaEstenitori call.
    ''' </summary>
    Private f5 As Integer
    Private f25 As Integer
    Private f40 As Integer
    Private f75 As Integer
    Private Sub CalcolaEstenitori()
        Dim Sc As Double
        ' Through Decimal, so a Single such as 0.3 becomes the Double 0.3 of the band limits (a
        ' direct widening gives 0.30000001, just above the limit).
        Sc = CDec(txtSuperficieCottura.Value)
        ' Resetting all four first means only the chosen band's classes are non-zero when the
        ' check runs.
        f5 = 0
        f25 = 0
        f40 = 0
        f75 = 0
        ' Each band includes its upper limit. Sc 0.3 asks for two 25F and Sc 0.31 for one 75F,
        ' while Sc 0.35 passes 0.33 and stops at 0.39, asking for one 25F and one 40F. Zero or
        ' negative Sc falls in this first band.
        If Sc <= 0.05 Then
            f5 = 1
            VerificaEstintori()
        ElseIf Sc <= 0.11 Then
            f25 = 1
            VerificaEstintori()
        ElseIf Sc <= 0.18 Then
            f40 = 1
            VerificaEstintori()
        ElseIf Sc <= 0.3 Then
            f25 = 2
            VerificaEstintori()
        ElseIf Sc <= 0.33 Then
            f75 = 1
            VerificaEstintori()
        ElseIf Sc <= 0.39 Then
            f25 = 1
            f40 = 1
            VerificaEstintori()
        ElseIf Sc <= 0.49 Then
            f40 = 2
            VerificaEstintori()
        ElseIf Sc <= 0.51 Then
            f5 = 1
            f75 = 1
            VerificaEstintori()
        ElseIf Sc <= 0.6 Then
            f25 = 1
            f75 = 1
            VerificaEstintori()
        ElseIf Sc <= 0.69 Then
            f40 = 1
            f75 = 1
            VerificaEstintori()
        Else
            ' Any Sc above 0.69, however large, asks for just two 75F.
            f75 = 2
            VerificaEstintori()
        End If
    End Sub

    Private Sub VerificaEstintori()
        ' Under this, an error on any line is skipped and the routine goes on, so the message may
        ' be set from partial results.
        On Error Resume Next
        Dim NonConforme As Boolean = False
        Dim msg As String = String.Empty
        ' Only classes the band requires are checked, and each must separately reach its count;
        ' extinguishers of a higher class do not make up for a missing lower one. An empty field
        ' counts as non-conforming.
        If f5 > 0 Then
            ' Each piece starts with a space so that the pieces join cleanly after "almeno" in the
            ' final message.
            msg = msg + " n° " & f5 & " estintore 5 F"
            NonConforme = NonConforme _
                OrElse Not (Me.txtEstintori5F.Value.HasValue AndAlso Me.txtEstintori5F.Value >= f5)
        End If
        If f25 > 0 Then
            msg = msg + " n° " & f25 & " estintore 25 F"
            NonConforme = NonConforme _
                OrElse Not (Me.txtEstintori25F.Value.HasValue AndAlso Me.txtEstintori25F.Value >= f25)
        End If
        If f40 > 0 Then
            msg = msg + " n° " & f40 & " estintore 40 F"
            NonConforme = NonConforme _
                OrElse Not (Me.txtEstintori40F.Value.HasValue AndAlso Me.txtEstintori40F.Value >= f40)
        End If
        If f75 > 0 Then
            msg = msg + " n° " & f75 & " estintore 75 F"
            NonConforme = NonConforme _
                OrElse Not (Me.txtEstintori75F.Value.HasValue AndAlso Me.txtEstintori75F.Value >= f75)
        End If

        ' For example, with Sc 0.35, 25F set to 1 and 40F empty, the 40F test fails and the
        ' message lists both one 25F and one 40F; once every required class is met, the message is
        ' cleared with an empty string.
        If NonConforme Then
            msg = String.Format("Per una Sc di {0} m2 sono necessari almeno{1}", Me.txtSuperficieCottura.Value, msg)
            Me.txtSuperficieCottura.SettaDeroga(msg)
        Else
            Me.txtSuperficieCottura.SettaDeroga(String.Empty)
        End If
    End Sub


    Private Sub chkApparecchiLocale_CheckedChanged(sender As Object, e As EventArgs) Handles chkApparecchiLocale.CheckedChanged
        ' Checked is nullable, so no answer disables both dependent fields just like a False
        ' answer; otherwise their Enabled follows the True or False answer.
        If Not Me.chkApparecchiLocale.Checked.HasValue Then
            Me.txtCarica.Enabled = False
            Me.chkCapacitaEstinguente.Enabled = False
        Else
            Me.txtCarica.Enabled = Me.chkApparecchiLocale.Checked
            Me.chkCapacitaEstinguente.Enabled = Me.chkApparecchiLocale.Checked
        End If
    End Sub

    Private Sub chk4_CheckedChanged(sender As Object, e As EventArgs) Handles chkInferiore15.CheckedChanged
        ' Enabled only for an explicit False; the field keeps its value when it is disabled.
        Me.txtNumeroEstintori.Enabled = (Me.chkInferiore15.Checked.HasValue AndAlso Not Me.chkInferiore15.Checked.Value)
    End Sub

    Private Sub txtSuperficieCottura_ValueChanged(sender As Object, e As EventArgs) Handles txtSuperficieCottura.ValueChanged, txtEstintori5F.ValueChanged, txtEstintori25F.ValueChanged, txtEstintori40F.ValueChanged, txtEstintori75F.ValueChanged
        ' One handler covers Sc and the four counts. An empty Sc clears the message; otherwise the
        ' bands are recomputed and checked again, so entering a count updates the message at once.
        If Not txtSuperficieCottura.Value.HasValue Then
            Me.txtSuperficieCottura.SettaDeroga(String.Empty)
        Else
            Me.CalcolaEstenitori()
        End If
    End Sub

    Private Sub txtSuperficieCottura_Deroga(sender As Object, e As EventArgs) Handles txtSuperficieCottura.Deroga
        ' Shows the deroga control when the Sc field raises Deroga; nothing here hides it again.
        Me.derogaSuperficieCottura.Visible = True
    End Sub

End Class
