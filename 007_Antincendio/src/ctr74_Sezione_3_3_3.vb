' Builds and drives the form for section 3.3.3, where Init_Controllo creates a check box, combo or
' number field for each requirement and registers it through Aggiungi, most of them with a
' ctrDeroga panel. ReLoad copies the CompilazioneSezione74_3_3_3 given by SettaSezione into the
' fields and then loads each deroga panel by section and item key. Controlla copies the fields
' back into that object before the base check runs. Two check boxes decide which of the two height
' fields can be edited. Each height field compares its value on change with a minimum taken from
' the plant's PortataImpianto and flags a deroga through SettaDeroga, and the Deroga handlers then
' show the matching panel.
Imports TERMOLOG.Archivi.Antincendio

Partial Public Class ctr74_Sezione_3_3_3
    Inherits ctrCompilazioneBase

#Region "Controlli"
    Private chkCompartimentoAnticendio As CompilaCheckBox
    Private cmbRPortanti As CompilaCombo
    Private chkReazionePortanti As CompilaCheckBox
    Private cmbRSeparanti As CompilaCombo
    Private chkRSeparanti As CompilaCheckBox
    Private chkReazioneAltri As CompilaCheckBox
    ''' <summary>
    ''' WithEvents so that their CheckedChanged events run enableAltezza, which switches the two
    ''' height fields.
    ''' </summary>
    Private WithEvents chkMaggiorata As CompilaCheckBox
    Private WithEvents chkRilevazioneGas As CompilaCheckBox
    ''' <summary>
    ''' WithEvents for the ValueChanged handler, which runs the minimum check, and the Deroga
    ''' handler, which shows the panel.
    ''' </summary>
    Private WithEvents txtAltezza As CompilaNumero
    Private WithEvents txtAltezzaRidotta As CompilaNumero
    Private derogaCompartimentoAnticendio As ctrDeroga
    Private derogaRPortanti As ctrDeroga
    Private derogaReazionePortanti As ctrDeroga
    Private derogaRSeparanti As ctrDeroga
    Private derogaReazioneSeparanti As ctrDeroga
    Private derogaReazioneAltri As ctrDeroga
    Private derogaAltezza As ctrDeroga
    Private derogaAltezzaRidotta As ctrDeroga
#End Region

#Region "Variabili private"
    ''' <summary>
    ''' Data object of the section being filled, set by SettaSezione. The two copy routines read and
    ''' write this object, so values only reach the section once SettaSezione has set it.
    ''' </summary>
    Private Sezione As CompilazioneSezione74_3_3_3
#End Region

#Region "Init"
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Inizializza i campi del controllo e li aggiunge alle liste 
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Init_Controllo()
        ' Base setup runs first. Each field is then created, labelled and registered through
        ' Aggiungi, with its deroga panel where one applies.
        MyBase.Init_Controllo()

        '' 2 b
        chkCompartimentoAnticendio = New CompilaCheckBox(False)
        chkCompartimentoAnticendio.Testo = "Locali costituiscono compartimento antincendio"
        derogaCompartimentoAnticendio = New ctrDeroga()
        Me.Aggiungi(chkCompartimentoAnticendio, derogaCompartimentoAnticendio)

        '' 2 c
        cmbRPortanti = New CompilaCombo(GetType(CompilazioneSezione.TIPO_R), 0, 1, 2, 3, 4)
        cmbRPortanti.Testo = "Resistenza al fuoco delle strutture portanti"
        derogaRPortanti = New ctrDeroga()
        Me.Aggiungi(cmbRPortanti, derogaRPortanti)

        chkReazionePortanti = New CompilaCheckBox(False)
        chkReazionePortanti.Testo = "Reazione al fuoco delle strutture portanti di classe italiana 0 o euroclasse A1"
        derogaReazionePortanti = New ctrDeroga()
        Me.Aggiungi(chkReazionePortanti, derogaReazionePortanti)

        '' 2 d
        cmbRSeparanti = New CompilaCombo(GetType(CompilazioneSezione.TIPO_REI), 0, 1, 2, 3, 4)
        cmbRSeparanti.Testo = "Resistenza al fuoco degli elementi separanti"
        derogaRSeparanti = New ctrDeroga()
        Me.Aggiungi(cmbRSeparanti, derogaRSeparanti)

        chkRSeparanti = New CompilaCheckBox(False)
        chkRSeparanti.Testo = "Reazione al fuoco degli elementi separanti di classe italiana 0 o euroclasse A1"
        derogaReazioneSeparanti = New ctrDeroga()
        Me.Aggiungi(chkRSeparanti, derogaReazioneSeparanti)

        '' 2 f
        chkReazioneAltri = New CompilaCheckBox(False)
        chkReazioneAltri.Testo = "Reazione al fuoco degli altri elementi costruttivi di classe italiana 0 o euroclasse A1"
        derogaReazioneAltri = New ctrDeroga()
        Me.Aggiungi(chkReazioneAltri, derogaReazioneAltri)

        '' 3 e
        chkMaggiorata = New CompilaCheckBox()
        chkMaggiorata.Testo = "Superficie complessiva di aerazione maggiorata del 100%"
        Me.Aggiungi(chkMaggiorata)

        '' 3 f
        chkRilevazioneGas = New CompilaCheckBox()
        chkRilevazioneGas.Testo = "Presenza di impianto di rivelazione gas che comanda una elettrovalvola automatica a riarmo manuale all'esterno del locale e dispositivi di segnalazione ottici e acustici"
        Me.Aggiungi(chkRilevazioneGas)

        '' 3 i
        txtAltezza = New CompilaNumero()
        txtAltezza.Testo = "Altezza minima del locale"
        txtAltezza.UnitàDiMisura = "m"
        ' Both height fields start disabled, and enableAltezza enables one of them once both check
        ' boxes have an answer.
        txtAltezza.Enabled = False
        derogaAltezza = New ctrDeroga()
        Me.Aggiungi(txtAltezza, derogaAltezza)

        '' 3 l
        txtAltezzaRidotta = New CompilaNumero()
        txtAltezzaRidotta.Testo = "Altezza minima ridotta del locale"
        txtAltezzaRidotta.UnitàDiMisura = "m"
        txtAltezzaRidotta.Enabled = False
        derogaAltezzaRidotta = New ctrDeroga()
        Me.Aggiungi(txtAltezzaRidotta, derogaAltezzaRidotta)

    End Sub

    ''' <summary>
    ''' Setta la sezione del controllo
    ''' </summary>
    ''' <param name="SezioneInCompilazione">Sezione dell'RTI da associare al controllo</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As CompilazioneSezione)
        Sezione = SezioneInCompilazione
    End Sub

    ''' <summary>
    ''' Ricarica i campi del controllo e le deroghe della sezione 3.3.3
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()

        ' Field values are written before the deroga panels are loaded by section number and item
        ' key.
        ScriviCampiNelControllo()

        derogaCompartimentoAnticendio.New_Load("3.3.3", "1")
        derogaRPortanti.New_Load("3.3.3", "2.b")
        derogaReazionePortanti.New_Load("3.3.3", "2.c")
        derogaRSeparanti.New_Load("3.3.3", "2.d")
        derogaReazioneSeparanti.New_Load("3.3.3", "2.e")
        derogaReazioneAltri.New_Load("3.3.3", "2.f")
        derogaAltezza.New_Load("3.3.3", "3.i")
        derogaAltezzaRidotta.New_Load("3.3.3", "3.l")
    End Sub
#End Region

#Region "Registra - Controlla"
    ''' <summary>
    ''' Controlla la compilazione degli elementi della sezione 3.3.3
    ''' </summary>
    ''' <returns>Ritorna False se ci sono errori</returns>
    ''' <remarks></remarks>
    Public Overrides Function Controlla() As Boolean
        ' Copies the fields into Sezione first, so the base check sees the current input.
        LeggiCampiDalControllo()

        Return MyBase.Controlla()
    End Function

    ''' <summary>
    ''' Registra gli elementi della sezione 3.3.3
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub
#End Region

#Region "Utilità"
    ''' <summary>
    ''' Carica nelle variabili i controlli dell'RTI
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ScriviCampiNelControllo()
        ' Each assignment is tried on its own: a failing one is skipped and the remaining fields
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
        ' As in ScriviCampiNelControllo, a failing assignment does not stop the others.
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
        ' Checked can be Nothing when unanswered, and until both boxes are answered neither height
        ' field is editable. After that exactly one field is enabled: the normal height when
        ' neither box is ticked, the reduced height when at least one is.
        If (chkRilevazioneGas.Checked Is Nothing OrElse chkMaggiorata.Checked Is Nothing) Then
            txtAltezza.Enabled = False
            txtAltezzaRidotta.Enabled = False
        Else
            txtAltezza.Enabled = chkRilevazioneGas.Checked = False AndAlso chkMaggiorata.Checked = False
            txtAltezzaRidotta.Enabled = chkRilevazioneGas.Checked = True OrElse chkMaggiorata.Checked = True
        End If
    End Sub

    Private Sub chkAltezza_CheckedChanged(sender As Object, e As EventArgs) Handles chkMaggiorata.CheckedChanged, chkRilevazioneGas.CheckedChanged
        enableAltezza()
    End Sub

    Private Sub txtAltezza_ValueChanged(sender As Object, e As EventArgs) Handles txtAltezza.ValueChanged
        On Error Resume Next

        ' With no height or no plant capacity there is nothing to compare, so any deroga is
        ' cleared and the panel is hidden.
        If (txtAltezza.Value Is Nothing OrElse CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).PortataImpianto Is Nothing) Then
            txtAltezza.SettaDeroga(String.Empty)
            derogaAltezza.Visible = False
            Exit Sub
        End If

        Dim q As Single = CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).PortataImpianto
        Dim altezza As Single = txtAltezza.Value

        Dim min As Single

        ' Minimum height by capacity q is 2.3 m up to 350, 2.6 m above 350 up to 580, and 2.9 m
        ' above 580. Example: q = 400 gives 2.6, so a height of 2.5 sets the deroga message and
        ' returns without hiding the panel.
        If q <= 350 Then min = 2.3
        If q > 350 AndAlso q <= 580 Then min = 2.6
        If q > 580 Then min = 2.9

        If altezza < min Then
            txtAltezza.SettaDeroga(String.Format("L'altezza minima deve essere superiore a {0} m", min))
            Return
        End If

        ' The height meets the minimum, so the deroga is cleared and the panel hidden.
        txtAltezza.SettaDeroga(String.Empty)
        derogaAltezza.Visible = False
    End Sub

    Private Sub txtAltezzaRidotta_ValueChanged(sender As Object, e As EventArgs) Handles txtAltezzaRidotta.ValueChanged
        On Error Resume Next

        ' Unlike the normal height, only a missing value is tested here before the capacity is
        ' read.
        If (txtAltezzaRidotta.Value Is Nothing) Then
            txtAltezzaRidotta.SettaDeroga(String.Empty)
            derogaAltezzaRidotta.Visible = False
            Exit Sub
        End If

        Dim q As Double = CType(clPratica.Archivio.Pratica.CompilazioneSezione, CompilazioneSezione74).PortataImpianto
        Dim altezza As Double = txtAltezzaRidotta.Value

        Dim min As Double

        ' Reduced minimums are 0.3 m lower than the normal ones: 2 m above 116 up to 350, 2.3 m up
        ' to 580, and 2.6 m above 580. For q of 116 or less no branch applies and min stays 0.
        ' Example: q = 600 with a height of 2.4 gives a deroga, since 2.4 < 2.6.
        If q > 116 AndAlso q <= 350 Then min = 2
        If q > 350 AndAlso q <= 580 Then min = 2.3
        If q > 580 Then min = 2.6

        If altezza < min Then
            txtAltezzaRidotta.SettaDeroga(String.Format("L'altezza minima ridotta deve essere superiore a {0} m", min))
            Return
        End If

        txtAltezzaRidotta.SettaDeroga(String.Empty)
        derogaAltezzaRidotta.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the panel when the field reports a deroga, and the ValueChanged handler hides it again
    ''' once the value meets the minimum.
    ''' </summary>
    Private Sub txtAltezza_Deroga(sender As Object, e As EventArgs) Handles txtAltezza.Deroga
        derogaAltezza.Visible = True
    End Sub

    Private Sub txtAltezzaRidotta_Deroga(sender As Object, e As EventArgs) Handles txtAltezzaRidotta.Deroga
        derogaAltezzaRidotta.Visible = True
    End Sub
#End Region

End Class
