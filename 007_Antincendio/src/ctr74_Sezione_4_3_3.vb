' Builds and drives the input panel for fire-safety section 4.3.3, bound to a
' CompilazioneSezione74_3_3_3 record received through SettaSezione. Each field is registered with
' Aggiungi, and most are paired with a ctrDeroga waiver panel. ReLoad copies the record into the
' controls and loads each waiver panel by section and item code. Controlla copies the controls
' back before the base validation runs. The gas detection and increased aeration checkboxes decide
' which of the two height fields is editable, and each height is checked against a minimum derived
' from PortataGeneratori on the practice's main CompilazioneSezione74; a failing value sets a
' waiver message, and the Deroga event shows its panel.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_4_3_3
    Inherits ctrCompilazioneBase


    Private chkCompartimentoAnticendio As CompilaCheckBox
    Private cmbRPortanti As CompilaCombo
    Private chkReazionePortanti As CompilaCheckBox
    Private cmbRSeparanti As CompilaCombo
    Private chkRSeparanti As CompilaCheckBox
    Private chkReazioneAltri As CompilaCheckBox
    ''' <summary>
    ''' Declared WithEvents because their CheckedChanged events drive enableAltezza.
    ''' </summary>
    Private WithEvents chkMaggiorata As CompilaCheckBox
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    ''' <summary>
    ''' WithEvents so that ValueChanged can recheck the minimum height and Deroga can show the
    ''' matching waiver panel.
    ''' </summary>
    Private WithEvents txtAltezza As CompilaNumero
    Private WithEvents txtAltezzaRidotta As CompilaNumero

    ''' <summary>
    ''' Waiver panels, one per field that can fail a requirement; ReLoad ties each one to an item of
    ''' section 4.3.3.
    ''' </summary>
    Private derogaCompartimentoAnticendio As ctrDeroga
    Private derogaRPortanti As ctrDeroga
    Private derogaReazionePortanti As ctrDeroga
    Private derogaRSeparanti As ctrDeroga
    Private derogaReazioneSeparanti As ctrDeroga
    Private derogaReazioneAltri As ctrDeroga
    Private derogaAltezza As ctrDeroga
    Private derogaAltezzaRidotta As ctrDeroga

    ''' <summary>
    ''' Record being edited; it is assigned only in SettaSezione and is read or written by the two
    ''' copy methods.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_3_3_3

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    Protected Overrides Sub Init_Controllo()
        Call MyBase.Init_Controllo()

        ' Each field is created, labelled and registered with Aggiungi together with its waiver
        ' panel; the aeration and gas checkboxes get no panel because they only switch which
        ' height field applies.
        chkCompartimentoAnticendio = New CompilaCheckBox(False)
        chkCompartimentoAnticendio.Testo = "Locali costituiscono compartimento antincendio"
        derogaCompartimentoAnticendio = New ctrDeroga
        Aggiungi(chkCompartimentoAnticendio, derogaCompartimentoAnticendio)

        ' The combo is built on the TIPO_R enumeration with the values 0 to 4 passed in; the
        ' separating-elements combo below uses TIPO_REI in the same way.
        cmbRPortanti = New CompilaCombo(GetType(CompilazioneSezione.TIPO_R), {0, 1, 2, 3, 4})
        cmbRPortanti.Testo = "Resistenza al fuoco delle strutture portanti"
        derogaRPortanti = New ctrDeroga
        Aggiungi(cmbRPortanti, derogaRPortanti)
        chkReazionePortanti = New CompilaCheckBox(False)
        chkReazionePortanti.Testo = "Reazione al fuoco delle strutture portanti di classe italiana 0 o euroclasse A1"
        derogaReazionePortanti = New ctrDeroga
        Aggiungi(chkReazionePortanti, derogaReazionePortanti)
        cmbRSeparanti = New CompilaCombo(GetType(CompilazioneSezione.TIPO_REI), {0, 1, 2, 3, 4})
        cmbRSeparanti.Testo = "Resistenza al fuoco degli elementi separanti"
        derogaRSeparanti = New ctrDeroga
        Aggiungi(cmbRSeparanti, derogaRSeparanti)
        chkRSeparanti = New CompilaCheckBox(False)
        chkRSeparanti.Testo = "Reazione al fuoco degli elementi separanti di classe italiana 0 o euroclasse A1"
        derogaReazioneSeparanti = New ctrDeroga
        Aggiungi(chkRSeparanti, derogaReazioneSeparanti)
        chkReazioneAltri = New CompilaCheckBox(False)
        chkReazioneAltri.Testo = "Reazione al fuoco degli altri elementi costruttivi di classe italiana 0 o euroclasse A1"
        derogaReazioneAltri = New ctrDeroga
        Aggiungi(chkReazioneAltri, derogaReazioneAltri)
        chkMaggiorata = New CompilaCheckBox
        chkMaggiorata.Testo = "Superficie complessiva di aerazione maggiorata del 100%"
        Aggiungi(chkMaggiorata)
        chkRilevazioneGas = New CompilaCheckBox
        chkRilevazioneGas.Testo = "Presenza di impianto di rivelazione gas che comanda una elettrovalvola automatica a riarmo manuale all'esterno " & _
            "del locale e dispositivi di segnalazione ottici e acustici"
        Aggiungi(chkRilevazioneGas)
        txtAltezza = New CompilaNumero
        txtAltezza.Testo = "Altezza minima del locale"
        txtAltezza.UnitàDiMisura = "m"
        ' Both height fields start disabled; enableAltezza turns on the one that applies once both
        ' checkboxes hold a value.
        txtAltezza.Enabled = False
        derogaAltezza = New ctrDeroga
        Aggiungi(txtAltezza, derogaAltezza)
        txtAltezzaRidotta = New CompilaNumero
        txtAltezzaRidotta.Testo = "Altezza minima ridotta del locale"
        txtAltezzaRidotta.UnitàDiMisura = "m"
        txtAltezzaRidotta.Enabled = False
        derogaAltezzaRidotta = New ctrDeroga
        Aggiungi(txtAltezzaRidotta, derogaAltezzaRidotta)
    End Sub

    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        ' The ByRef base parameter is narrowed by assignment, so the section passed in must be a
        ' CompilazioneSezione74_3_3_3 or the cast fails.
        Sezione = SezioneInCompilazione
    End Sub

    Protected Overrides Sub ReLoad()
        Call MyBase.ReLoad()
        ' The fields are written before the waiver panels are loaded with their section and item
        ' codes.
        Call ScriviCampiNelControllo()
        derogaCompartimentoAnticendio.New_Load("4.3.3", "1")
        derogaRPortanti.New_Load("4.3.3", "2.b")
        derogaReazionePortanti.New_Load("4.3.3", "2.c")
        derogaRSeparanti.New_Load("4.3.3", "2.d")
        derogaReazioneSeparanti.New_Load("4.3.3", "2.e")
        derogaReazioneAltri.New_Load("4.3.3", "2.f")
        derogaAltezza.New_Load("4.3.3", "3.i")
        derogaAltezzaRidotta.New_Load("4.3.3", "3.l")
    End Sub

    Public Overrides Function Controlla() As Boolean
        ' The controls are copied into the record first, so the base check works on what the user
        ' entered.
        Call LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        Call MyBase.Registra()
    End Sub

    Private Sub ScriviCampiNelControllo()
        ' With Resume Next, a property that fails to assign is skipped and the remaining fields
        ' are still filled.
        On Error Resume Next
        With Sezione
            chkCompartimentoAnticendio.Checked = .CompartimentoAnticendio
            cmbRPortanti.SelectedValue = .RPortanti
            chkReazionePortanti.Checked = .ReazionePortanti
            cmbRSeparanti.SelectedValue = .REISeparanti
            chkRSeparanti.Checked = .ReazioneSeparanti
            chkReazioneAltri.Checked = .ReazioneAltri
            chkMaggiorata.Checked = .Maggiorata
            chkRilevazioneGas.Checked = .RilevazioneGas
            txtAltezza.Value = .Altezza
            txtAltezzaRidotta.Value = .AltezzaRidotta
        End With
    End Sub

    Private Sub LeggiCampiDalControllo()

        ' Same error handling as the write path: one failed read does not stop the others.
        On Error Resume Next

        With Sezione
            .CompartimentoAnticendio = chkCompartimentoAnticendio.Checked
            .RPortanti = cmbRPortanti.SelectedValue
            .ReazionePortanti = chkReazionePortanti.Checked
            .REISeparanti = cmbRSeparanti.SelectedValue
            .ReazioneSeparanti = chkRSeparanti.Checked
            .ReazioneAltri = chkReazioneAltri.Checked
            .Maggiorata = chkMaggiorata.Checked
            .RilevazioneGas = chkRilevazioneGas.Checked
            .Altezza = txtAltezza.Value
            .AltezzaRidotta = txtAltezzaRidotta.Value
        End With

    End Sub

    Private Sub enableAltezza()
        ' Checked is nullable; while either checkbox is still unset, neither height field can be
        ' edited.
        If Not (chkRilevazioneGas.Checked.HasValue AndAlso chkMaggiorata.Checked.HasValue) Then
            txtAltezza.Enabled = False
            txtAltezzaRidotta.Enabled = False
        Else
            ' Once both are set, the two fields are mutually exclusive: with neither option ticked
            ' only the normal height is editable, and with gas detection, increased aeration or
            ' both only the reduced height is.
            txtAltezza.Enabled = Not chkRilevazioneGas.Checked.Value AndAlso Not chkMaggiorata.Checked.Value
            txtAltezzaRidotta.Enabled = chkRilevazioneGas.Checked.Value OrElse chkMaggiorata.Checked.Value
        End If
    End Sub
    Private Sub chkAltezza_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaggiorata.CheckedChanged, chkRilevazioneGas.CheckedChanged
        Call enableAltezza()
    End Sub

    Private Sub txtAltezza_ValueChanged(sender As Object, e As EventArgs) Handles txtAltezza.ValueChanged
        ' With no height entered or no PortataGeneratori on the main section there is nothing to
        ' compare, so the message is cleared and the waiver panel hidden.
        If Not txtAltezza.Value.HasValue OrElse Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).PortataGeneratori.HasValue Then
            txtAltezza.SettaDeroga(String.Empty)
            derogaAltezza.Visible = False
        Else
            Dim Valore As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).PortataGeneratori.Value
            Dim Valore4 As Single = txtAltezza.Value.Value
            Dim Valore5 As Single

            ' Minimum height by PortataGeneratori: up to 350 gives 2.3 m, above 350 up to 580
            ' gives 2.6 m, and above 580 gives 2.9 m; for example, 400 with a height of 2.5 gives
            ' 2.5 < 2.6 and a waiver message.
            If Valore <= 350 Then Valore5 = 2.3
            If 350 < Valore AndAlso Valore <= 580 Then Valore5 = 2.6
            If Valore > 580 Then Valore5 = 2.9


            ' A height equal to the minimum passes; the panel is hidden here and made visible only
            ' by txtAltezza_Deroga.
            If Valore4 < Valore5 Then
                txtAltezza.SettaDeroga($"L'altezza minima deve essere superiore a {Valore5} m")
            Else
                txtAltezza.SettaDeroga(String.Empty)
                derogaAltezza.Visible = False
            End If
        End If
    End Sub

    Private Sub txtAltezzaRidotta_ValueChanged(sender As Object, e As EventArgs) Handles txtAltezzaRidotta.ValueChanged
        If Not txtAltezzaRidotta.Value.HasValue OrElse Not CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).PortataGeneratori.HasValue Then
            txtAltezzaRidotta.SettaDeroga(String.Empty)
            derogaAltezzaRidotta.Visible = False
        Else
            Dim Valore As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).PortataGeneratori.Value
            Dim Valore4 As Single = txtAltezzaRidotta.Value.Value
            Dim Valore5 As Single

            ' Reduced minimum: above 116 up to 350 gives 2 m, above 350 up to 580 gives 2.3 m, and
            ' above 580 gives 2.6 m; at 116 or below, Valore5 keeps its default 0, so only a
            ' negative height would be flagged.
            If 116 < Valore AndAlso Valore <= 350 Then Valore5 = 2
            If 350 < Valore AndAlso Valore <= 580 Then Valore5 = 2.3
            If Valore > 580 Then Valore5 = 2.6

            If Valore4 < Valore5 Then
                txtAltezzaRidotta.SettaDeroga($"L'altezza minima ridotta deve essere superiore a {Valore5} m")
            Else
                txtAltezzaRidotta.SettaDeroga(String.Empty)
                derogaAltezzaRidotta.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised by the height field; this is the only place that shows its waiver panel, as with the
    ''' reduced-height handler below.
    ''' </summary>
    Private Sub txtAltezza_Deroga(sender As Object, e As EventArgs) Handles txtAltezza.Deroga
        derogaAltezza.Visible = True
    End Sub

    Private Sub txtAltezzaRidotta_Deroga(sender As Object, e As EventArgs) Handles txtAltezzaRidotta.Deroga
        derogaAltezzaRidotta.Visible = True
    End Sub
End Class
