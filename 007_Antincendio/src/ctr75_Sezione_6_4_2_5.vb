''' <summary>
''' Shows ten checkboxes, each paired with its own ctrDeroga, and keeps them in step with the
''' boolean properties of one compilation section. Init_Controllo builds every pair in a fixed
''' order, SettaSezione stores the section, ReLoad writes the section flags into the checkboxes and
''' then loads each derogation with an item code under V.6.4, and Controlla reads the checkboxes
''' back into the section before the base validation. Adding an item means touching the field
''' declarations, Init_Controllo, ReLoad and both copy methods.
''' </summary>
Public Class ctr75_Sezione_6_4_2_5
    Inherits ctrCompilazioneBase


    ''' <summary>
    ''' Each checkbox has a derogation field with the matching suffix below; the two are tied
    ''' together only by being passed to the same Aggiungi call.
    ''' </summary>
    Private chkMinimizzare As CompilaCheckBox
    Private chkStabilità As CompilaCheckBox
    Private chkIncendioInterno As CompilaCheckBox
    Private chkIncendioContiguo As CompilaCheckBox
    Private chkEsplosione As CompilaCheckBox
    Private chkEvacuazione As CompilaCheckBox
    Private chkSoccorsi As CompilaCheckBox
    Private chkEdificiPregevoli As CompilaCheckBox
    Private chkOpereStrategiche As CompilaCheckBox
    Private chkAmbientale As CompilaCheckBox


    ''''''''DEROGHE
    Private derogaMinimizzare As ctrDeroga
    ''' <summary>
    ''' Declared in the same order as the checkboxes, and loaded in that same order in ReLoad.
    ''' </summary>
    Private derogaStabilità As ctrDeroga
    Private derogaIncendioInterno As ctrDeroga
    Private derogaIncendioContiguo As ctrDeroga
    Private derogaEsplosione As ctrDeroga
    Private derogaEvacuazione As ctrDeroga
    Private derogaSoccorsi As ctrDeroga
    Private derogaEdificiPregevoli As ctrDeroga
    Private derogaOpereStrategiche As ctrDeroga
    Private derogaAmbientale As ctrDeroga

    ''' <summary>
    ''' The typed section the checkboxes map to; set by SettaSezione and read by both copy methods,
    ''' so it must be assigned before ReLoad or Controlla.
    ''' </summary>
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione75_6_4_2_5

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        ' Every checkbox is built with False, and each pair is created and handed to Aggiungi
        ' before the next one, so Aggiungi receives the pairs in this order.
        chkMinimizzare = New CompilaCheckBox(False)
        chkMinimizzare.Testo = "Minimizzare le cause d’incendio o d’esplosione"
        derogaMinimizzare = New ctrDeroga()
        Me.Aggiungi(chkMinimizzare, derogaMinimizzare)

        chkStabilità = New CompilaCheckBox(False)
        chkStabilità.Testo = "Garantire la stabilità delle strutture portanti per un periodo di tempo determinato"
        derogaStabilità = New ctrDeroga()
        Me.Aggiungi(chkStabilità, derogaStabilità)

        chkIncendioInterno = New CompilaCheckBox(False)
        chkIncendioInterno.Testo = "Limitare la produzione e la propagazione di un incendio all’interno dell’attività"
        derogaIncendioInterno = New ctrDeroga()
        Me.Aggiungi(chkIncendioInterno, derogaIncendioInterno)

        chkIncendioContiguo = New CompilaCheckBox(False)
        chkIncendioContiguo.Testo = "Limitare la propagazione di un incendio ad attività contigue"
        derogaIncendioContiguo = New ctrDeroga()
        Me.Aggiungi(chkIncendioContiguo, derogaIncendioContiguo)

        chkEsplosione = New CompilaCheckBox(False)
        chkEsplosione.Testo = "Limitare gli effetti di un’esplosione"
        derogaEsplosione = New ctrDeroga()
        Me.Aggiungi(chkEsplosione, derogaEsplosione)

        chkEvacuazione = New CompilaCheckBox(False)
        chkEvacuazione.Testo = "Garantire la possibilità che gli occupanti lascino l’attività autonomamente o che gli stessi siano soccorsi in altro modo"
        derogaEvacuazione = New ctrDeroga()
        Me.Aggiungi(chkEvacuazione, derogaEvacuazione)

        chkSoccorsi = New CompilaCheckBox(False)
        chkSoccorsi.Testo = "Garantire la possibilità per le squadre di soccorso di operare in condizioni di sicurezza"
        derogaSoccorsi = New ctrDeroga()
        Me.Aggiungi(chkSoccorsi, derogaSoccorsi)

        chkEdificiPregevoli = New CompilaCheckBox(False)
        chkEdificiPregevoli.Testo = "Tutelare gli edifici pregevoli per arte o storia"
        derogaEdificiPregevoli = New ctrDeroga()
        Me.Aggiungi(chkEdificiPregevoli, derogaEdificiPregevoli)

        chkOpereStrategiche = New CompilaCheckBox(False)
        chkOpereStrategiche.Testo = "Garantire la continuità d’esercizio per le opere strategiche"
        derogaOpereStrategiche = New ctrDeroga()
        Me.Aggiungi(chkOpereStrategiche, derogaOpereStrategiche)

        chkAmbientale = New CompilaCheckBox(False)
        chkAmbientale.Testo = "Prevenire il danno ambientale e limitare la compromissione dell’ambiente in caso d’incendio"
        derogaAmbientale = New ctrDeroga()
        Me.Aggiungi(chkAmbientale, derogaAmbientale)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' The general section is assigned to the 75_6_4_2_5-typed field without an explicit cast,
        ' so a section of another type fails at this assignment.
        Sezione = SezioneInCompilazione
    End Sub


    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Checkbox values are written before the derogations are loaded; the calls below pass
        ' V.6.4 with items 1.a to 1.l, following the order the pairs were built.
        ScriviCampiNelControllo()

        ''''''''DEROGHE
        derogaMinimizzare.New_Load("V.6.4", "1.a")
        derogaStabilità.New_Load("V.6.4", "1.b")
        derogaIncendioInterno.New_Load("V.6.4", "1.c")
        derogaIncendioContiguo.New_Load("V.6.4", "1.d")
        derogaEsplosione.New_Load("V.6.4", "1.e")
        derogaEvacuazione.New_Load("V.6.4", "1.f")
        derogaSoccorsi.New_Load("V.6.4", "1.g")
        derogaEdificiPregevoli.New_Load("V.6.4", "1.h")
        derogaOpereStrategiche.New_Load("V.6.4", "1.i")
        derogaAmbientale.New_Load("V.6.4", "1.l")

    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Reading the checkboxes first means the base Controlla works on the section as the user
        ' left it.
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function


    Public Overrides Sub Registra()
        ' Nothing is copied from the checkboxes here; only Controlla moves their states into the
        ' section.
        MyBase.Registra()
    End Sub


    Private Sub ScriviCampiNelControllo()
        ' On Error Resume Next lets each line fail on its own, so a property that cannot be read
        ' or converted leaves that checkbox unchanged while the rest still load.
        On Error Resume Next
        With Sezione
            chkMinimizzare.Checked = .Minimizzare
            chkStabilità.Checked = .Stabilità
            chkIncendioInterno.Checked = .IncendioInterno
            chkIncendioContiguo.Checked = .IncendioContiguo
            chkEsplosione.Checked = .Esplosione
            chkEvacuazione.Checked = .Evacuazione
            chkSoccorsi.Checked = .Soccorsi
            chkEdificiPregevoli.Checked = .EdificiPregevoli
            chkOpereStrategiche.Checked = .OpereStrategiche
            chkAmbientale.Checked = .Ambientale
        End With
    End Sub


    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Sezione
            ' Each flag is taken straight from Checked; the paired derogation controls are not
            ' read by this method.
            .Minimizzare = chkMinimizzare.Checked
            .Stabilità = chkStabilità.Checked
            .IncendioInterno = chkIncendioInterno.Checked
            .IncendioContiguo = chkIncendioContiguo.Checked
            .Esplosione = chkEsplosione.Checked
            .Evacuazione = chkEvacuazione.Checked
            .Soccorsi = chkSoccorsi.Checked
            .EdificiPregevoli = chkEdificiPregevoli.Checked
            .OpereStrategiche = chkOpereStrategiche.Checked
            .Ambientale = chkAmbientale.Checked
        End With
    End Sub

End Class
