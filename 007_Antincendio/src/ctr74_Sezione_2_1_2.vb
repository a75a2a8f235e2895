' Edits section 2.1.2 of a CompilazioneSezione74_2_1_2 record through five tri-state checkboxes,
' two paired with derogation controls. Fields flow in through ReLoad and back out through
' Controlla, as in the sibling section controls. Two CheckedChanged handlers form a chain: the
' accessibility answer enables the minimum-height box, and the minimum-height answer enables the 2
' metre box. The first handler re-runs the second so the chain stays consistent.
Imports TERMOLOG.Archivi.Antincendio

Public Class ctr74_Sezione_2_1_2
    Inherits ctrCompilazioneBase

    ''' <summary>
    ''' WithEvents so changes to these two boxes drive the enable chain handled at the bottom of the
    ''' class.
    ''' </summary>
    Private WithEvents chkAccessibilità As CompilaCheckBox
    Private WithEvents chkAltezzaMinima As CompilaCheckBox
    Private chkAltezzaMinima2m As CompilaCheckBox
    Private chkCoperture As CompilaCheckBox
    Private chkApertureAerazione As CompilaCheckBox
    Private derogaAccessibilità As ctrDeroga
    Private derogaApertureAerazione As ctrDeroga

    Dim Sezione As CompilazioneSezione74_2_1_2

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        chkAccessibilità = New CompilaCheckBox(False)
        chkAccessibilità.Testo = "Le distanze permettono l'accessibilità a organi di regolazione, sicurezza e controllo e la manutenzione ordinaria"
        derogaAccessibilità = New ctrDeroga
        Aggiungi(chkAccessibilità, derogaAccessibilità)
        chkAltezzaMinima = New CompilaCheckBox
        chkAltezzaMinima.Testo = "Il locale prevede un valore minimo di altezza"
        ' Disabled until chkAccessibilità is answered True; the 2 metre box below likewise waits
        ' for the handler chain.
        chkAltezzaMinima.Enabled = False
        Aggiungi(chkAltezzaMinima)
        chkAltezzaMinima2m = New CompilaCheckBox
        chkAltezzaMinima2m.Testo = "L'altezza minima dei locali è di almeno 2 metri"
        chkAltezzaMinima2m.Enabled = False
        Aggiungi(chkAltezzaMinima2m)
        chkCoperture = New CompilaCheckBox
        chkCoperture.Testo = "Presenza di coperture piane"
        Aggiungi(chkCoperture)
        chkApertureAerazione = New CompilaCheckBox(False)
        chkApertureAerazione.Testo = "Aperture di aerazione realizzate nella parte più alta della parete esterna"
        derogaApertureAerazione = New ctrDeroga
        Aggiungi(chkApertureAerazione, derogaApertureAerazione)
    End Sub
    Protected Overrides Sub SettaSezione(ByRef SezioneInCompilazione As TERMOLOG.Archivi.Antincendio.CompilazioneSezione)
        Sezione = SezioneInCompilazione

    End Sub
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ScriviCampiNelControllo()
        derogaAccessibilità.New_Load("2.1.2", "1")
        derogaApertureAerazione.New_Load("2.1.2", "4")
    End Sub
    Public Overrides Function Controlla() As Boolean
        LeggiCampiDalControllo()
        Return MyBase.Controlla()
    End Function
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub
    Private Sub ScriviCampiNelControllo()
        On Error Resume Next
        Dim tmp As CompilazioneSezione74_2_1_2 = Sezione
        chkAccessibilità.Checked = tmp.Accessibilità
        chkAltezzaMinima.Checked = tmp.AltezzaMinima
        chkAltezzaMinima2m.Checked = tmp.AltezzaMinima2m
        chkCoperture.Checked = tmp.Coperture
        chkApertureAerazione.Checked = tmp.ApertureAerazione
        tmp = Nothing
    End Sub
    Private Sub LeggiCampiDalControllo()
        On Error Resume Next
        Dim tmp As CompilazioneSezione74_2_1_2 = Sezione
        tmp.Accessibilità = chkAccessibilità.Checked
        tmp.AltezzaMinima = chkAltezzaMinima.Checked
        tmp.AltezzaMinima2m = chkAltezzaMinima2m.Checked
        tmp.Coperture = chkCoperture.Checked
        tmp.ApertureAerazione = chkApertureAerazione.Checked
        tmp = Nothing
    End Sub
    ''' <summary>
    ''' An unanswered accessibility box disables both height boxes; otherwise the minimum-height box
    ''' follows its value and the 2 metre box is recomputed.
    ''' </summary>
    Private Sub chkAccessibilità_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAccessibilità.CheckedChanged
        If chkAccessibilità.Checked Is Nothing Then
            chkAltezzaMinima.Enabled = False
            chkAltezzaMinima2m.Enabled = False
        Else
            chkAltezzaMinima.Enabled = chkAccessibilità.Checked.Value
            ' Calling the other handler directly recomputes chkAltezzaMinima2m every time
            ' chkAccessibilità changes, not only when chkAltezzaMinima's own value changes; it
            ' still reads chkAltezzaMinima.Checked even when that box has just been disabled.
            chkAltezzaMinima_CheckedChanged(chkAltezzaMinima, EventArgs.Empty)
        End If
    End Sub
    Private Sub chkAltezzaMinima_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAltezzaMinima.CheckedChanged
        If chkAltezzaMinima.Checked Is Nothing Then
            chkAltezzaMinima2m.Enabled = False
        Else
            ' The 2 metre box is open only when no minimum height is declared: AltezzaMinima False
            ' gives Enabled True and AltezzaMinima True gives Enabled False; for example
            ' Accessibilità False with AltezzaMinima False disables AltezzaMinima yet enables the
            ' 2 metre box.
            chkAltezzaMinima2m.Enabled = Not chkAltezzaMinima.Checked.Value
        End If
    End Sub
End Class
