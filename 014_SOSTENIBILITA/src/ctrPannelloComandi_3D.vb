' A toolbar user control with three toggle buttons that pick the 3D view of the building: all of
' it, exploded with floors separated, or the current floor only. Each click handler checks its own
' button, unchecks the other two, sets ig1's current-floor flag and edificio's separation
' settings, then redraws through ig1.Aggiorna(False). ig1 must be assigned before any click.
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti

Public Class ctrPannelloComandi_3D
    ''' <summary>
    ''' Registra and New_Load reset this to False, and nothing in this class sets it to True.
    ''' </summary>
    Public Modificato As Boolean
    Public Event Chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
    Public ig1 As TERMOLOG.IG.IG

    Public Sub New()
        ' La chiamata è richiesta dalla Finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    Private Sub initForm()
        Call Tooltip_CreaSuper(btn3D_esploso, _
       "Esploso", "Visualizza l'edificio in 3D separando i piani", Nothing)
        Call Tooltip_CreaSuper(btn3D_tutto, _
       "Tutto", "Visualizza tutto l'edificio in 3D", Nothing)
        Call Tooltip_CreaSuper(btn3D_pianocorrente, _
       "Piano corrente", "Visualizza in 3D solo il piano corrente", Nothing)
        FlowLayoutPanel1.Margin = New Padding(0)
        ' The control takes the panel's size, so no spare space surrounds the buttons.
        Me.Size = FlowLayoutPanel1.Size
    End Sub

    Public Sub Registra()
        Modificato = False
    End Sub
    Public Sub New_Load()
        On Error Resume Next
        Modificato = False
    End Sub

    Private Sub btn3D_tutto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3D_tutto.Click
        ' The sender is the clicked button, whose Checked is reached by late binding.
        sender.Checked = True
        btn3D_esploso.Checked = False
        btn3D_pianocorrente.Checked = False
        ig1.Setta3D_SoloPianoCorrente(False)
        edificio.My_Settings_TREDSeparare = False
        ig1.Aggiorna(False)
    End Sub

    Private Sub btn3D_esploso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3D_esploso.Click
        sender.Checked = True
        btn3D_tutto.Checked = False
        btn3D_pianocorrente.Checked = False
        ig1.Setta3D_SoloPianoCorrente(False)
        edificio.My_Settings_TREDSeparare = True
        ' Only the exploded view sets the gap (10). The other views just switch separation off and
        ' leave this value unchanged.
        edificio.My_Settings_TREDSepara = 10
        ig1.Aggiorna(False)
    End Sub

    Private Sub btn3D_pianocorrente_Click(sender As Object, e As EventArgs) Handles btn3D_pianocorrente.Click
        sender.Checked = True
        btn3D_esploso.Checked = False
        btn3D_tutto.Checked = False
        ig1.Setta3D_SoloPianoCorrente(True)
        edificio.My_Settings_TREDSeparare = False
        ig1.Aggiorna(False)
    End Sub

    Private Sub ctrPannelloComandi_3D_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        ' Centres the panel vertically. For example, with a height of 60 and a panel of 30, Top is
        ' 30 - 15 = 15.
        FlowLayoutPanel1.Top = CInt((Me.Height / 2) - (FlowLayoutPanel1.Height / 2))
    End Sub
End Class
