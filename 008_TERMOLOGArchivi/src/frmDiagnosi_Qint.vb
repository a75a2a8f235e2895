' Dialog for editing an internal-gain value via the embedded CtrApportiInterni1 control. The
' caller sets the public properties before showing it; Load copies them into the control and calls
' its New_Load. OK copies Qint and internalGain back only if the control's Registra returns True,
' then closes with DialogResult OK. Cancel closes without copying anything back.
Imports RensaTra.LogicalForm
Imports TERMOLOG.Archivi.DIAGNOSI

Public Class frmDiagnosi_Qint

    Public Property Modificato As Boolean
    Public Property Classificazione As clProgetto.E_CLASSIFICAZIONE
    Public Property Qint As Double
    Public Property internalGain As clInternalGain
    Public Property PermettiReplica As Boolean
    Public Property Presenza As Boolean

    ''' <summary>
    ''' Passes straight through to the control with no backing field, so it reflects the control's
    ''' current state.
    ''' </summary>
    Public Property Replica() As Boolean
        Get
            Replica = CtrApportiInterni1.Replica
        End Get
        Set(ByVal Value As Boolean)
            CtrApportiInterni1.Replica = Value
        End Set
    End Property


    Private Sub frmDiagnosi_Qint_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    Private Sub frmDiagnosi_Qint_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' If any assignment fails, it is skipped and the remaining ones still run.
        On Error Resume Next
        CtrApportiInterni1.Qint = Qint
        CtrApportiInterni1.Classificazione = Classificazione
        CtrApportiInterni1.internalGain = internalGain
        CtrApportiInterni1.PermettiReplica = PermettiReplica
        CtrApportiInterni1.New_Load()
        chkPresenza.Checked = Presenza
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' When Registra returns False, the dialog stays open and the caller's properties keep
        ' their earlier values.
        If Not CtrApportiInterni1.Registra Then Exit Sub
        Qint = CtrApportiInterni1.Qint
        internalGain = CtrApportiInterni1.internalGain
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub InitForm()
    End Sub

    Public Sub New_Load()

    End Sub


    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        InitForm()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub


    Private Sub CtrApportiInterni1_Load(sender As Object, e As EventArgs) Handles CtrApportiInterni1.Load

    End Sub


    Private Sub CtrApportiInterni1_ResizeNew(sender As Object, e As EventArgs) Handles CtrApportiInterni1.ResizeNew
        On Error Resume Next

        ' The form grows to fit the control's reported height plus a 120-pixel margin.
        Me.Height = CtrApportiInterni1.Top + CtrApportiInterni1.HeightNew + 120

        ' Centres the form vertically in the primary screen's working area, for example (1040 / 2)
        ' - (600 / 2) = 220; the horizontal position is left unchanged.
        Me.Top = Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2

    End Sub
End Class
