' A Windows Forms user control that edits one SostituzioneSchermatura object through combo boxes,
' storing each choice as its list index. Init fills the fixed lists outside design mode. New_Load
' keeps a reference to the object and copies its fields into the selections, and Registra writes
' the selections back into that same object, so New_Load must run first. Choosing the screening
' type switches between a curtain panel and a panel for other devices. Choosing the curtain type
' rebuilds the list of transmission coefficients.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.DIAGNOSI

Public Class ctrConfronta_Schermature
    ''' <summary>
    ''' Set by New_Load and read by Registra, so Registra changes the caller's object in place.
    ''' </summary>
    Private schermature As SostituzioneSchermatura


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not DesignMode Then Init()

    End Sub

    Private Sub Init()
        ' A failing step is skipped, so the remaining lists are still filled.
        On Error Resume Next

        ' Item order is significant because each index is saved as the field's numeric value, so
        ' inserting or reordering items changes the meaning of stored data.
        Me.cmbTipoSchermaturaSolare.Items.Clear()
        Me.cmbTipoSchermaturaSolare.Items.Add("Tenda")
        Me.cmbTipoSchermaturaSolare.Items.Add("Tenda avvolgibile")
        Me.cmbTipoSchermaturaSolare.Items.Add("Tenda veneziana")
        Me.cmbTipoSchermaturaSolare.Items.Add("Persiane")
        Me.cmbTipoSchermaturaSolare.Items.Add("Frangisole a lamelle orizzontali o verticali")
        Me.cmbTipoSchermaturaSolare.Items.Add("Tapparelle")
        ' Setting the index raises SelectedIndexChanged, which shows PanelTenda at start-up.
        Me.cmbTipoSchermaturaSolare.SelectedIndex = 0

        Me.cmbTipoTenda.Items.Clear()
        Me.cmbTipoTenda.Items.Add("Veneziane bianche")
        Me.cmbTipoTenda.Items.Add("Tendaggi bianchi")
        Me.cmbTipoTenda.Items.Add("Tessuti colorati")
        Me.cmbTipoTenda.Items.Add("Tessuti con lamina di alluminio")
        ' This also raises the curtain-type handler, which fills the coefficient list with the
        ' first curtain type's three values.
        Me.cmbTipoTenda.SelectedIndex = 0

        Me.cmbPosizioneTenda.Items.Clear()
        Me.cmbPosizioneTenda.Items.Add("Interna")
        Me.cmbPosizioneTenda.Items.Add("Esterna")
        Me.cmbPosizioneTenda.SelectedIndex = 0

        Me.cmbPosizioneSchermatura.Items.Clear()
        Me.cmbPosizioneSchermatura.Items.Add("Schermatura esterna")
        Me.cmbPosizioneSchermatura.Items.Add("Schermatura interna")
        Me.cmbPosizioneSchermatura.Items.Add("Schermatura integrata con intercapedine non ventilata")
        Me.cmbPosizioneSchermatura.Items.Add("Schermatura integrata con intercapedine ventilata e presa d'aria dall'esterno")
        Me.cmbPosizioneSchermatura.Items.Add("Schermatura integrata con intercapedine ventilata e presa d'aria dall'interno")
        Me.cmbPosizioneSchermatura.SelectedIndex = 0

        Me.cmbColore.Items.Clear()
        Me.cmbColore.Items.Add("Bianco")
        Me.cmbColore.Items.Add("Pastello")
        Me.cmbColore.Items.Add("Scuro")
        Me.cmbColore.Items.Add("Nero")
        Me.cmbColore.SelectedIndex = 0

        Me.cmbTrasparenza.Items.Clear()
        Me.cmbTrasparenza.Items.Add("Opaca")
        Me.cmbTrasparenza.Items.Add("Mediamente traslucida o perforata")
        Me.cmbTrasparenza.Items.Add("Altamente traslucida o perforata")
        Me.cmbTrasparenza.SelectedIndex = 0

        cmbSchedule_ControlloSchermature.Items.Clear()

        Globale.FillComboWithEnum(cmbSchedule_ControlloSchermature, clSchedulingCalcolo.E_TIPO_CONTROLLO.Orario)
        ' Position 5 is removed before position 0 so that the first removal does not shift the
        ' second. Afterwards list position 0 holds what was position 1, which is the offset that
        ' New_Load and Registra apply.
        cmbSchedule_ControlloSchermature.Items.RemoveAt(5)
        cmbSchedule_ControlloSchermature.Items.RemoveAt(0)
        cmbSchedule_ControlloSchermature.SelectedIndex = 0
    End Sub

    Private Sub Mostra(ByVal tenda As Boolean)
        On Error Resume Next
        Me.PanelTenda.Visible = tenda
        Me.PanelAltro.Visible = Not tenda
    End Sub

    Public Sub New_Load(ByRef schermatureScenario As SostituzioneSchermatura)

        schermature = schermatureScenario
        With schermature
            Me.cmbTipoSchermaturaSolare.SelectedIndex = .TipoSchermatura
            ' The curtain type is set before the coefficient because its handler rebuilds the
            ' coefficient list and resets the selection to 0. In the reverse order, the stored
            ' coefficient would be lost.
            Me.cmbTipoTenda.SelectedIndex = .TipoTenda
            Me.cmbPosizioneTenda.SelectedIndex = .PosizioneTenda
            Me.cmbCoefficienteTrasmissione.SelectedIndex = .CoefficienteTrasmissione
            Me.cmbPosizioneSchermatura.SelectedIndex = .PosizioneSchermatura
            Me.cmbColore.SelectedIndex = .Colore
            Me.cmbTrasparenza.SelectedIndex = .Trasparenza
            ' Example: a stored ControlloSchermatura of 3 selects list position 2. This method has
            ' no error suppression, so an out-of-range value reaches the caller.
            Me.cmbSchedule_ControlloSchermature.SelectedIndex = .ControlloSchermatura - 1
        End With

        ' The scheduling panel is shown only when the program is in dynamic mode.
        Me.PanelSchedule_Tau.Visible = ClGlobal.prog.isDinamico

    End Sub

    ''' <summary>
    ''' Returns True for every selection, because the branch for the curtain type is empty.
    ''' </summary>
    Public Function Controlla() As Boolean
        On Error Resume Next
        If Me.cmbTipoSchermaturaSolare.SelectedIndex = 0 Then


        End If
        Return True
    End Function

    Public Sub Registra()
        On Error Resume Next
        With schermature
            .TipoSchermatura = Me.cmbTipoSchermaturaSolare.SelectedIndex
            .TipoTenda = Me.cmbTipoTenda.SelectedIndex
            .PosizioneTenda = Me.cmbPosizioneTenda.SelectedIndex
            ' This index is relative to the list built for the currently selected curtain type.
            .CoefficienteTrasmissione = Me.cmbCoefficienteTrasmissione.SelectedIndex
            .PosizioneSchermatura = Me.cmbPosizioneSchermatura.SelectedIndex
            .Colore = Me.cmbColore.SelectedIndex
            .Trasparenza = Me.cmbTrasparenza.SelectedIndex
            ' Example: list position 0 is saved as 1.
            .ControlloSchermatura = Me.cmbSchedule_ControlloSchermature.SelectedIndex + 1
        End With
    End Sub

    Private Sub cmbTipoSchermaturaSolare_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoSchermaturaSolare.SelectedIndexChanged
        On Error Resume Next
        ' Index 0 ("Tenda") shows the curtain panel and hides the other panel. Any other type does
        ' the reverse.
        Me.Mostra(Me.cmbTipoSchermaturaSolare.SelectedIndex = 0)
    End Sub

    Private Sub cmbTipoTenda_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoTenda.SelectedIndexChanged
        On Error Resume Next

        ' The list is cleared first so that entries from the previous curtain type do not
        ' accumulate.
        Me.cmbCoefficienteTrasmissione.Items.Clear()
        'SELECT CASE
        Select Case cmbTipoTenda.SelectedIndex
            Case 0
                Me.cmbCoefficienteTrasmissione.Items.Add("Poco traslucida (0,05)")
                Me.cmbCoefficienteTrasmissione.Items.Add("Mediamente traslucida (0,1)")
                Me.cmbCoefficienteTrasmissione.Items.Add("Altamente traslucida (0,3)")
            Case 1
                Me.cmbCoefficienteTrasmissione.Items.Add("Opachi (0,5)")
                Me.cmbCoefficienteTrasmissione.Items.Add("Mediamente traslucida (0,7)")
                Me.cmbCoefficienteTrasmissione.Items.Add("Altamente traslucida (0,9)")
            Case 2
                Me.cmbCoefficienteTrasmissione.Items.Add("Opachi (0,1)")
                Me.cmbCoefficienteTrasmissione.Items.Add("Mediamente traslucida (0,3)")
                Me.cmbCoefficienteTrasmissione.Items.Add("Altamente traslucida (0,5)")
            Case 3
                Me.cmbCoefficienteTrasmissione.Items.Add("0,05")
            ' Any other index leaves the list empty. Selecting index 0 then raises an error that
            ' On Error Resume Next ignores, so nothing is selected.
            Case Else

        End Select
        'END SELECT
        Me.cmbCoefficienteTrasmissione.SelectedIndex = 0

    End Sub
End Class
