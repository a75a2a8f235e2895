' A dialog that picks a coefficient from a lookup keyed on plant type and pipe insulation. The
' constructor fills both combo boxes, and each selection change reruns calcola, which writes the
' coefficient into TextBox1. After the dialog closes with OK, the caller reads the number back
' through Valore.
Namespace TERMOLOG.Contabilizzazione
Public Class frmContabilizzazione_Prospetto101
    Public ReadOnly Property Valore As Double
        Get
            'OK
            On Error Resume Next
            ' If the text is empty or unparseable, CDbl throws and Resume Next skips the Return,
            ' so Valore yields 0.
            Return CDbl(Me.TextBox1.Text)
        End Get
    End Property
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        'OK
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        'OK
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub cmbTipoImpianto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoImpianto.SelectedIndexChanged
        'OK
        On Error Resume Next

        ' Indices 0 to 4 enable insulation, but calcola reads the insulation only for indices 0 to
        ' 3.
        Me.cmbIsolamento.Enabled = (Me.cmbTipoImpianto.SelectedIndex <= 4)

        If Me.cmbIsolamento.Enabled AndAlso Me.cmbIsolamento.SelectedIndex = -1 Then
            ' Defaulting to the first insulation keeps Choose's index at 1 or above. Setting it
            ' also raises cmbIsolamento's handler, which runs calcola too.
            Me.cmbIsolamento.SelectedIndex = 0
        End If

        calcola()

        ' OK stays usable only once a plant type has been chosen.
        Me.OK_Button.Enabled = True

    End Sub
    Private Sub cmbIsolamento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbIsolamento.SelectedIndexChanged
        'OK
        calcola()
    End Sub
    ''' <summary>
    ''' Choose is 1-based, hence SelectedIndex + 1. For example, plant index 2 with insulation index
    ''' 1 gives Choose(2, 0.21, 0.23, 0.265) = 0.23. Without a matching plant index, coefficiente
    ''' keeps 0.
    ''' </summary>
    Private Sub calcola()
        'OK
        On Error Resume Next
        Dim coefficiente As Double
        Select Case Me.cmbTipoImpianto.SelectedIndex
            Case 0
                coefficiente = Choose(Me.cmbIsolamento.SelectedIndex + 1, _
                                0.23, 0.25, 0.3)
            Case 1
                coefficiente = Choose(Me.cmbIsolamento.SelectedIndex + 1, _
                                0.22, 0.24, 0.28)
            Case 2
                coefficiente = Choose(Me.cmbIsolamento.SelectedIndex + 1, _
                               0.21, 0.23, 0.265)
            Case 3
                coefficiente = Choose(Me.cmbIsolamento.SelectedIndex + 1, _
                                0.2, 0.22, 0.25)
            Case 4 'tlp
                coefficiente = 0.1
            Case 5 'tlp
                coefficiente = 0.1

            Case 6 '1 tubo
                coefficiente = 0.25
            Case 7
                coefficiente = 0.35
            Case 8
                coefficiente = 0.5

        End Select

        ' Valore parses this text back, so the value is written in full, without rounding.
        Me.TextBox1.Text = coefficiente.ToString()
    End Sub
    ''' <summary>
    ''' Item order must match the Case indices in calcola: nine plant types and three insulation
    ''' grades.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        Me.cmbTipoImpianto.Items.Add("Impianto a distribuzione verticale a colonne ad un piano")
        Me.cmbTipoImpianto.Items.Add("Impianto a distribuzione verticale a colonne a due piani")
        Me.cmbTipoImpianto.Items.Add("Impianto a distribuzione verticale a colonne a tre piani")
        Me.cmbTipoImpianto.Items.Add("Impianto a distribuzione verticale a colonne a quattro piani e oltre")
        Me.cmbTipoImpianto.Items.Add("Impianto a distribuzione orizzontale con collettori complanari o monotubo")
        Me.cmbTipoImpianto.Items.Add("Impianto con satelliti di utenza, valvole a 2 vie modulanti e deltaT elevato")
        Me.cmbTipoImpianto.Items.Add("Impianto con satelliti di utenza, valvole a 3 vie e regolazione on-off")
        Me.cmbTipoImpianto.Items.Add("Impianto con satelliti di utenza, valvole a 2 vie modulanti e deltaT elevato, produzione ACS con scambiatori collegati alla stessa rete")
        Me.cmbTipoImpianto.Items.Add("Impianto con satelliti di utenza, valvole a 3 vie e regolazione on-off, produzione ACS con scambiatori collegati alla stessa rete")


        Me.cmbIsolamento.Items.Add("Eseguito con cura e protetto da strato di gesso, plastica o alluminio")
        Me.cmbIsolamento.Items.Add("Eseguito con materiali vari non fissato stabilmente con strato protettivo")
        Me.cmbIsolamento.Items.Add("Isolamento inesistente o gravemente deteriorato")
    End Sub
    Public Sub New()

        ' The combo boxes only exist after InitializeComponent, so initForm must come after it.
        Me.InitializeComponent()

        initForm()
    End Sub

End Class
End Namespace
