' Edits the radiant-strip heating checks of one fire-safety compilation section. Init_Controllo
' builds a checkbox or numeric field for each requirement, pairs most of them with a ctrDeroga
' panel, and registers them through Aggiungi. ReLoad copies the stored section values into the
' fields and then binds each derogation panel to its section and point code. Controlla copies the
' field values back into the section before the base validation runs. The master checkbox enables
' or disables every dependent field, and the temperature and shielding fields together decide
' whether the shielding derogation is required.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_5_2_5_2
    Inherits ctrCompilazioneBase


    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        ' The master checkbox uses the parameterless constructor and has no derogation panel. Its
        ' CheckedChanged handler drives the Enabled state of all the other fields.
        Me.chkNastriradianti = New CompilaCheckBox
        chkNastriradianti.Testo = "Presenza moduli a nastri radianti"
        Aggiungi(chkNastriradianti)

        ' From here on, each requirement is added with its ctrDeroga in the same Aggiungi call,
        ' which pairs the panel with that field.
        Me.chkTemperaturaSuperficiale = New CompilaCheckBox(False)
        chkTemperaturaSuperficiale.Testo = "Temperatura superficiale massima non superiore al valore previsto dalle norme tecniche applicabili vigenti o a specifiche tecniche ad esse equivalenti"
        Me.derogaTemperaturaSuperficiale = New ctrDeroga
        Aggiungi(chkTemperaturaSuperficiale, derogaTemperaturaSuperficiale)

        Me.chkCondotteTemperatura = New CompilaCheckBox(False)
        chkCondotteTemperatura.Testo = "Condotte radianti realizzate con materiale resistente alle alte temperature"
        Me.derogaCondotteTemperatura = New ctrDeroga
        Aggiungi(chkCondotteTemperatura, derogaCondotteTemperatura)

        Me.chkCondotteIsolate = New CompilaCheckBox(False)
        chkCondotteIsolate.Testo = "Condotte radianti isolate termicamente nella parte superiore e laterale"
        Me.derogaCondotteIsolate = New ctrDeroga
        Aggiungi(chkCondotteIsolate, derogaCondotteIsolate)

        Me.chkCondotteDepressione = New CompilaCheckBox(False)
        chkCondotteDepressione.Testo = "Condotte radianti a tenuta ed esercite costantemente in depressione"
        Me.derogaCondotteDepressione = New ctrDeroga
        Aggiungi(chkCondotteDepressione, derogaCondotteDepressione)

        ' Numeric fields get a derogation condition and a threshold when they are built: OnMinore
        ' with 4 m here, and 1.5 m for the external distance below.
        txtDistanzaPiano = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 4)
        txtDistanzaPiano.Testo = "Distanza tra il piano di calpestio e il filo inferiore del circuito radiante"
        txtDistanzaPiano.UnitàDiMisura = "m"
        Me.derogaDistanzaPiano = New ctrDeroga
        Aggiungi(txtDistanzaPiano, derogaDistanzaPiano)

        txtDistanzaEsterna = New CompilaNumero(CompilaBase.CONDIZIONE_DEROGA.OnMinore, 1.5)
        txtDistanzaEsterna.Testo = "Distanza tra la superficie esterna delle condotte radianti ed eventuali materiali combustibili in deposito"
        txtDistanzaEsterna.UnitàDiMisura = "m"
        Me.derogaDistanzaEsterna = New ctrDeroga
        Aggiungi(txtDistanzaEsterna, derogaDistanzaEsterna)

        ' This field has no derogation panel because the temperature is only an input to the
        ' shielding check in chkSchermature_CheckedChanged.
        Me.txtTemperatura = New CompilaNumero
        txtTemperatura.Testo = "Temperatura delle strutture verticali e orizzontali alle quali è addossato il circuito"
        txtTemperatura.UnitàDiMisura = "°C"
        Aggiungi(txtTemperatura)

        Me.chkSchermature = New CompilaCheckBox
        chkSchermature.Testo = "Presenza di schermature di protezione"
        Me.derogaSchermature = New ctrDeroga
        Aggiungi(chkSchermature, derogaSchermature)

    End Sub

    ''' <summary>
    ''' Stores the base-class section as the concrete section type used by the read and write
    ''' helpers.
    ''' </summary>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Me.Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' Field values are written before New_Load, so the panels are bound after the controls already
    ''' show the stored data. Each code pair names the section and the requirement point; for
    ''' example, derogaDistanzaPiano is point 2 of 5.2.5.2.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()

        derogaTemperaturaSuperficiale.New_Load("5.2.5.2", "1.b")
        derogaCondotteTemperatura.New_Load("5.2.5.2", "1.c")
        derogaCondotteIsolate.New_Load("5.2.5.2", "1.d")
        derogaCondotteDepressione.New_Load("5.2.5.2", "1.e")
        derogaDistanzaPiano.New_Load("5.2.5.2", "2")
        derogaDistanzaEsterna.New_Load("5.2.5.2", "3")
        derogaSchermature.New_Load("5.2.5.2", "4")

    End Sub

    ''' <summary>
    ''' Copies the on-screen values into Sezione first, so the base validation checks what the user
    ''' entered rather than the values loaded earlier.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()

    End Sub

    Private Sub ScriviCampiNelControllo()
        ' Each assignment runs on its own: a failing one is skipped and the remaining fields are
        ' still written.
        On Error Resume Next
        With Me.Sezione
            chkNastriradianti.Checked = .Nastriradianti
            chkTemperaturaSuperficiale.Checked = .TemperaturaSuperficiale
            chkCondotteTemperatura.Checked = .CondotteTemperatura
            chkCondotteIsolate.Checked = .CondotteIsolate
            chkCondotteDepressione.Checked = .CondotteDepressione
            txtDistanzaPiano.Value = .DistanzaPiano
            txtDistanzaEsterna.Value = .DistanzaEsterna
            txtTemperatura.Value = .Temperatura
            chkSchermature.Checked = .Schermature
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        With Me.Sezione
            .Nastriradianti = chkNastriradianti.Checked
            .TemperaturaSuperficiale = chkTemperaturaSuperficiale.Checked
            .CondotteTemperatura = chkCondotteTemperatura.Checked
            .CondotteIsolate = chkCondotteIsolate.Checked
            .CondotteDepressione = chkCondotteDepressione.Checked
            .DistanzaPiano = txtDistanzaPiano.Value
            .DistanzaEsterna = txtDistanzaEsterna.Value
            .Temperatura = txtTemperatura.Value
            .Schermature = chkSchermature.Checked
        End With
    End Sub

#Region " controls "

    Private WithEvents chkNastriradianti As CompilaCheckBox

#End Region

    Private Sub chkNastriradianti_CheckedChanged(sender As Object, e As EventArgs) Handles chkNastriradianti.CheckedChanged
        ' A master checkbox with no value counts as unchecked, so every dependent field is
        ' disabled. Only an explicit True enables them.
        If Not chkNastriradianti.Checked.HasValue OrElse Not chkNastriradianti.Checked.Value Then
            chkTemperaturaSuperficiale.Enabled = False
            chkCondotteTemperatura.Enabled = False
            chkCondotteIsolate.Enabled = False
            chkCondotteDepressione.Enabled = False
            txtDistanzaPiano.Enabled = False
            txtDistanzaEsterna.Enabled = False
            txtTemperatura.Enabled = False
            chkSchermature.Enabled = False
        Else
            chkTemperaturaSuperficiale.Enabled = True
            chkCondotteTemperatura.Enabled = True
            chkCondotteIsolate.Enabled = True
            chkCondotteDepressione.Enabled = True
            txtDistanzaPiano.Enabled = True
            txtDistanzaEsterna.Enabled = True
            txtTemperatura.Enabled = True
            chkSchermature.Enabled = True
        End If
    End Sub

    Private Sub txtTemperatura_ValueChanged(sender As Object, e As EventArgs) Handles txtTemperatura.ValueChanged
        ' Reruns the shielding check because its outcome depends on the temperature as well as on
        ' the checkbox.
        chkSchermature_CheckedChanged(chkSchermature, EventArgs.Empty)
    End Sub

    Private Sub chkSchermature_CheckedChanged(sender As Object, e As EventArgs) Handles chkSchermature.CheckedChanged
        ' bln_OK is True when either value is missing, so the derogation is asked for only once
        ' both the temperature and the shielding answer are known.
        Dim bln_OK As Boolean
        If txtTemperatura.Value.HasValue AndAlso chkSchermature.Checked.HasValue Then
            bln_OK = chkSchermature.Checked
        Else
            bln_OK = True
        End If

        If bln_OK Then
            chkSchermature.SettaDeroga(String.Empty)
            derogaSchermature.Visible = False
        Else
            ' Without shielding, the derogation is shown only above 50 °C. For example, 60 °C
            ' unchecked shows the message and the panel, while 40 °C unchecked clears them, and
            ' exactly 50 also clears them.
            If txtTemperatura.Value > 50 Then
                chkSchermature.SettaDeroga("La temperatura non deve superare i 50 °C")
                derogaSchermature.Visible = True
            Else
                chkSchermature.SettaDeroga(String.Empty)
                derogaSchermature.Visible = False
            End If
        End If
    End Sub


#Region " Sezione Compilazione "
    ''' <summary>
    ''' Concrete section record that ScriviCampiNelControllo reads from and LeggiCampiDalControllo
    ''' writes to.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_5_1_4_2

    Private chkTemperaturaSuperficiale As CompilaCheckBox
    Private chkCondotteTemperatura As CompilaCheckBox
    Private chkCondotteIsolate As CompilaCheckBox
    Private chkCondotteDepressione As CompilaCheckBox
    Private txtDistanzaPiano As CompilaNumero
    Private txtDistanzaEsterna As CompilaNumero
    Private WithEvents txtTemperatura As CompilaNumero
    Private WithEvents chkSchermature As CompilaCheckBox


    Private derogaTemperaturaSuperficiale As ctrDeroga
    Private derogaCondotteTemperatura As ctrDeroga
    Private derogaCondotteIsolate As ctrDeroga
    Private derogaCondotteDepressione As ctrDeroga
    Private derogaDistanzaPiano As ctrDeroga
    Private derogaDistanzaEsterna As ctrDeroga
    Private derogaSchermature As ctrDeroga


#End Region

End Class
