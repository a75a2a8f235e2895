Public Class ctr74_Sezione_5_1_4_2
    Inherits ctrCompilazioneBase
    ''' <summary>
    ''' WithEvents so that its CheckedChanged handler can switch all the other inputs on or off.
    ''' </summary>
    Private WithEvents chkNastriradianti As CompilaCheckBox
    Private chkTemperaturaSuperficiale, chkCondotteTemperatura As CompilaCheckBox
    Private chkCondotteIsolate, chkCondotteDepressione As CompilaCheckBox
    Private txtDistanzaPiano, txtDistanzaEsterna As CompilaNumero
    ''' <summary>
    ''' WithEvents because a new temperature must re-run the schermature check below.
    ''' </summary>
    Private WithEvents txtTemperatura As CompilaNumero
    ''' <summary>
    ''' WithEvents so its own changes also re-run the schermature check.
    ''' </summary>
    Private WithEvents chkSchermature As CompilaCheckBox
    Private derogaTemperaturaSuperficiale, derogaCondotteTemperatura As ctrDeroga
    Private derogaCondotteIsolate, derogaCondotteDepressione, derogaDistanzaPiano As ctrDeroga
    Private derogaDistanzaEsterna As ctrDeroga
    Private derogaSchermature As ctrDeroga

    ''' <summary>
    ''' Typed reference set by SettaSezione, then read by ScriviCampiNelControllo and written by
    ''' LeggiCampiDalControllo.
    ''' </summary>
    Private Sezione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione74_5_1_4_2


     Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.chkNastriradianti = New CompilaCheckBox
        Me.chkNastriradianti.Testo = "Presenza moduli a nastri radianti"
        Me.Aggiungi(Me.chkNastriradianti)

        Me.chkTemperaturaSuperficiale = New CompilaCheckBox(False)
        Me.chkTemperaturaSuperficiale.Testo = "Temperatura superficiale massima non superiore al valore previsto dalle norme tecniche applicabili vigenti o a specifiche tecniche ad esse equivalenti"
        Me.derogaTemperaturaSuperficiale = New ctrDeroga
        ' Passing two controls to Aggiungi pairs the input with its deroga panel; the
        ' radiant-strip box and the temperature field are added without a panel.
        Me.Aggiungi(Me.chkTemperaturaSuperficiale, Me.derogaTemperaturaSuperficiale)

        Me.chkCondotteTemperatura = New CompilaCheckBox(False)
        Me.chkCondotteTemperatura.Testo = "Condotte radianti realizzate con materiale resistente alle alte temperature"
        Me.derogaCondotteTemperatura = New ctrDeroga
        Me.Aggiungi(Me.chkCondotteTemperatura, Me.derogaCondotteTemperatura)

        Me.chkCondotteIsolate = New CompilaCheckBox(False)
        Me.chkCondotteIsolate.Testo = "Condotte radianti isolate termicamente nella parte superiore e laterale"
        Me.derogaCondotteIsolate = New ctrDeroga
        Me.Aggiungi(Me.chkCondotteIsolate, Me.derogaCondotteIsolate)

        Me.chkCondotteDepressione = New CompilaCheckBox(False)
        Me.chkCondotteDepressione.Testo = "Condotte radianti a tenuta ed esercite costantemente in depressione"
        Me.derogaCondotteDepressione = New ctrDeroga
        Me.Aggiungi(Me.chkCondotteDepressione, Me.derogaCondotteDepressione)

        ' Built with the OnMinore deroga condition and the value 4, in the metre unit set just
        ' below.
        Me.txtDistanzaPiano = New CompilaNumero(Antincendio.CompilaBase.CONDIZIONE_DEROGA.OnMinore, 4)
        Me.txtDistanzaPiano.Testo = "Distanza tra il piano di calpestio e il filo inferiore del circuito radiante"
        Me.txtDistanzaPiano.UnitàDiMisura = "m"
        Me.derogaDistanzaPiano = New ctrDeroga
        Me.Aggiungi(Me.txtDistanzaPiano, Me.derogaDistanzaPiano)

        ' Same OnMinore condition, here with the value 1.5 m.
        Me.txtDistanzaEsterna = New CompilaNumero(Antincendio.CompilaBase.CONDIZIONE_DEROGA.OnMinore, 1.5)
        Me.txtDistanzaEsterna.Testo = "Distanza tra la superficie esterna delle condotte radianti ed eventuali materiali combustibili in deposito"
        Me.txtDistanzaEsterna.UnitàDiMisura = "m"
        Me.derogaDistanzaEsterna = New ctrDeroga
        Me.Aggiungi(Me.txtDistanzaEsterna, Me.derogaDistanzaEsterna)

        ' Has no deroga condition or panel of its own; its value only counts through the
        ' schermature handler.
        Me.txtTemperatura = New CompilaNumero()
        Me.txtTemperatura.Testo = "Temperatura delle strutture verticali e orizzontali alle quali è addossato il circuito"
        Me.txtTemperatura.UnitàDiMisura = "°C"
        Me.Aggiungi(Me.txtTemperatura)

        Me.chkSchermature = New CompilaCheckBox
        Me.chkSchermature.Testo = "Presenza di schermature di protezione"
        Me.derogaSchermature = New ctrDeroga
        Me.Aggiungi(Me.chkSchermature, Me.derogaSchermature)

    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        ' The base-type argument is assigned to the typed field through an implicit narrowing
        ' conversion, so a section of another type raises InvalidCastException here.
        Me.Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Controls are filled from the section before the deroga panels are loaded.
        Me.ScriviCampiNelControllo()

        Me.derogaTemperaturaSuperficiale.New_Load("5.1.4.2", "1.b")
        Me.derogaCondotteTemperatura.New_Load("5.1.4.2", "1.c")
        Me.derogaCondotteIsolate.New_Load("5.1.4.2", "1.d")
        Me.derogaCondotteDepressione.New_Load("5.1.4.2", "1.e")
        Me.derogaDistanzaPiano.New_Load("5.1.4.2", "2")
        Me.derogaDistanzaEsterna.New_Load("5.1.4.2", "3")
        Me.derogaSchermature.New_Load("5.1.4.2", "4")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' Copies the current input into the section first; the result itself comes only from the
        ' base class.
        Me.LeggiCampiDalControllo()

        Return MyBase.Controlla
    End Function


    Public Overrides Sub Registra()
        ' Adds nothing to the base; in this class the section fields are written only by
        ' LeggiCampiDalControllo, which only Controlla calls.
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' A failing assignment is skipped and the next one still runs, so a failure can leave some
        ' controls with stale values and raises no error.
        On Error Resume Next

        With Me.Sezione
            Me.chkNastriradianti.Checked = .Nastriradianti
            Me.chkTemperaturaSuperficiale.Checked = .TemperaturaSuperficiale
            Me.chkCondotteTemperatura.Checked = .CondotteTemperatura
            Me.chkCondotteIsolate.Checked = .CondotteIsolate
            Me.chkCondotteDepressione.Checked = .CondotteDepressione
            Me.txtDistanzaPiano.Value = .DistanzaPiano
            Me.txtDistanzaEsterna.Value = .DistanzaEsterna

            Me.txtTemperatura.Value = .Temperatura

            Me.chkSchermature.Checked = .Schermature
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        ' Same silent skipping in the reverse direction: a failing field keeps its old value in
        ' the section.
        On Error Resume Next

        With Me.Sezione
            .Nastriradianti = Me.chkNastriradianti.Checked
            .TemperaturaSuperficiale = Me.chkTemperaturaSuperficiale.Checked
            .CondotteTemperatura = Me.chkCondotteTemperatura.Checked
            .CondotteIsolate = Me.chkCondotteIsolate.Checked
            .CondotteDepressione = Me.chkCondotteDepressione.Checked
            .DistanzaPiano = Me.txtDistanzaPiano.Value
            .DistanzaEsterna = Me.txtDistanzaEsterna.Value

            .Temperatura = Me.txtTemperatura.Value

            .Schermature = Me.chkSchermature.Checked
        End With
    End Sub

    Private Sub chkNastriradianti_CheckedChanged(sender As Object, e As EventArgs) Handles chkNastriradianti.CheckedChanged
        ' Checked is nullable, so an unset box counts as unchecked and all dependent inputs stay
        ' disabled unless it is explicitly checked; only Enabled changes, not the stored values.
        If Not Me.chkNastriradianti.Checked.HasValue OrElse Not Me.chkNastriradianti.Checked.Value Then
            Me.chkTemperaturaSuperficiale.Enabled = False
            Me.chkCondotteTemperatura.Enabled = False
            Me.chkCondotteIsolate.Enabled = False
            Me.chkCondotteDepressione.Enabled = False
            Me.txtDistanzaPiano.Enabled = False
            Me.txtDistanzaEsterna.Enabled = False
            Me.txtTemperatura.Enabled = False
            Me.chkSchermature.Enabled = False
        Else
            Me.chkTemperaturaSuperficiale.Enabled = True
            Me.chkCondotteTemperatura.Enabled = True
            Me.chkCondotteIsolate.Enabled = True
            Me.chkCondotteDepressione.Enabled = True
            Me.txtDistanzaPiano.Enabled = True
            Me.txtDistanzaEsterna.Enabled = True
            Me.txtTemperatura.Enabled = True
            Me.chkSchermature.Enabled = True
        End If
    End Sub

    Private Sub txtTemperatura_ValueChanged(sender As Object, e As EventArgs) Handles txtTemperatura.ValueChanged
        ' The schermature result depends on the temperature too, so a temperature change re-runs
        ' that check with the checkbox as sender.
        Me.chkSchermature_CheckedChanged(Me.chkSchermature, EventArgs.Empty)
    End Sub

    Private Sub chkSchermature_CheckedChanged(sender As Object, e As EventArgs) Handles chkSchermature.CheckedChanged
        ' The checkbox value is used only when both it and the temperature are set; otherwise the
        ' result is True and the message is cleared. For example, with an empty temperature there
        ' is no message whatever the checkbox holds.
        Dim schermature As Boolean = If(Me.txtTemperatura.Value.HasValue AndAlso Me.chkSchermature.Checked.HasValue, Me.chkSchermature.Checked.Value, True)
        If schermature Then
            Me.chkSchermature.SettaDeroga(String.Empty)
        Else
            ' Reached only with the box unchecked and a temperature set: 60 °C sets the message
            ' and shows the panel, while 50 °C or 45 °C clear it, since the test is strictly
            ' greater than 50.
            If Me.txtTemperatura.Value.Value > 50 Then
                Me.chkSchermature.SettaDeroga("La temperatura non deve superare i 50 °C")
                Me.derogaSchermature.Visible = True
            Else
                Me.chkSchermature.SettaDeroga(String.Empty)
            End If
        End If
    End Sub
End Class
