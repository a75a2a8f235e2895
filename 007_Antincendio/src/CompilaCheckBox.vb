' A yes/no answer control: clicks on btnSi or btnNo set the nullable Checked property, which
' records the answer on the buttons and mirrors it into a hidden three-state CheckBox. That box's
' CheckStateChanged handler is the one place that reacts to an answer: it shows or hides the
' deroga according to CondizioneDeroga, then raises CheckedChanged. With Precompilato set, only
' the chosen button stays enabled. Label heights follow their measured text.
Imports LOGICAL_Strumenti.Utility

Public Class CompilaCheckBox
    Inherits CompilaBase

    Public Sub New()
        MyBase.New(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        Me.InitializeComponent()
    End Sub
    Public Sub New(ByVal derogaOnTrue As Boolean)
        Me.New()
        ' True maps to OnTrue and false to OnFalse. The parameterless constructor keeps Nessuno,
        ' which matches no case in chk_CheckStateChanged, so that path never shows or hides the
        ' deroga.
        If Not Me.DesignMode Then Me.CondizioneDeroga = CType(IIf(derogaOnTrue, CompilaBase.CONDIZIONE_DEROGA.OnTrue, CompilaBase.CONDIZIONE_DEROGA.OnFalse), CompilaBase.CONDIZIONE_DEROGA)
    End Sub

    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property Testo() As String
        Get
            Return Me.lblTesto.Text
        End Get
        Set(ByVal value As String)
            Me.lblTesto.Text = value
            Me.RidimensionaTesto()
        End Set
    End Property

    Private WithEvents chk As System.Windows.Forms.CheckBox

    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Checked() As Boolean?
        Get
            ' A disabled control always reads as Nothing, even when a button is checked. An
            ' enabled control with neither button checked also reads as Nothing.
            If Me.Enabled Then
                If Me.btnSi.Checked Then Return True
                If Me.btnNo.Checked Then Return False
            End If

            Return Nothing
        End Get
        Set(ByVal value As Boolean?)
            Me.btnSi.Enabled = True
            Me.btnNo.Enabled = True
            If value.HasValue Then
                Me.btnSi.Checked = value.Value
                Me.btnNo.Checked = value.Value = False
                ' Only the chosen button stays enabled. For example, setting False leaves btnNo
                ' enabled and disables btnSi.
                If Me.Precompilato Then
                    Me.btnSi.Enabled = Me.btnSi.Checked
                    Me.btnNo.Enabled = Me.btnNo.Checked
                End If
                Dim st As CheckState
                st = CType(IIf(value.Value, CheckState.Checked, CheckState.Unchecked), CheckState)
                ' Assigning the state chk already has raises no CheckStateChanged, so the handler
                ' is called directly to still refresh the deroga and notify listeners.
                If Me.chk.CheckState = st Then
                    If Me.Enabled Then Me.chk_CheckStateChanged(Nothing, EventArgs.Empty)
                Else
                    Me.chk.CheckState = st
                End If
            Else
                Me.btnSi.Checked = False
                Me.btnNo.Checked = False
                If Me.Precompilato Then
                    Me.btnSi.Enabled = False
                    Me.btnNo.Enabled = False
                End If
                ' If chk is already Indeterminate, nothing fires here and the current deroga text
                ' is left in place.
                Me.chk.CheckState = Windows.Forms.CheckState.Indeterminate
            End If
        End Set
    End Property

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        Me.lblTesto.Font = Me.Font
        Me.btnSi.Font = Me.Font
        Me.btnNo.Font = Me.Font
        Me.lblDeroga.Font = New Font("arial", 12)

        Me.lblTesto.WordWrap = True
        Me.lblTesto.TabStop = False
        Me.lblDeroga.WordWrap = True
        Me.lblDeroga.TabStop = False
        Me.lblDeroga.TextLineAlignment = StringAlignment.Near
        Me.lblDeroga.TextAlignment = StringAlignment.Center
        Me.lblDeroga.Visible = False

        chk = New CheckBox
        chk.ThreeState = True
        chk.Visible = False
        Controls.Add(chk)
        ' chk starts Unchecked, so this moves it to Indeterminate, which fires the handler and
        ' clears the deroga.
        Checked = Nothing

    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
    End Sub
    Public Overrides Function Controlla() As Boolean
        Return MyBase.Controlla
    End Function
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub


    Public Overrides Sub SettaDeroga(ByVal deroga As String)
        On Error Resume Next
        Me.lblDeroga.Text = deroga
        Me.lblDeroga.Visible = Not String.IsNullOrEmpty(deroga)
        MyBase.SettaDeroga(deroga)
    End Sub


    Protected Overrides Sub RidimensionaTesto(ByRef g As Graphics)
        ' The text label is never shorter than btnSi. For example, text measuring 15 px next to a
        ' 23 px button gives a height of 23.
        Dim hh As Integer = CInt(Stringhe.Stringhe.Height(Me.Testo, Me.lblTesto.Font, Me.lblTesto.Width, g))
        If hh < Me.btnSi.Height Then hh = Me.btnSi.Height
        Me.lblTesto.Height = hh
        hh = CInt(Stringhe.Stringhe.Height(Me.lblDeroga.Text, Me.lblDeroga.Font, Me.lblDeroga.Width, g))
        Me.lblDeroga.Height = hh
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)
        ' Re-enabling changes what Checked returns, so the note and listeners are refreshed; an
        ' unanswered box leaves them as they are.
        If Me.Enabled AndAlso Me.Checked.HasValue Then Me.chk_CheckStateChanged(Nothing, e)
    End Sub

    ''' <summary>
    ''' Raised on every handler run, including a forced refresh where the value did not change.
    ''' </summary>
    Public Event CheckedChanged As EventHandler

    Private Sub btnSi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSi.Click
        ' Clicking the button that is already checked does nothing. Otherwise the change goes
        ' through Checked, so the full update path runs.
        If Not Me.btnSi.Checked Then Me.Checked = True
    End Sub
    Private Sub btnNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNo.Click
        If Not Me.btnNo.Checked Then Me.Checked = False
    End Sub

    Private Sub chk_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckStateChanged
        ' The handler reads Checked rather than chk's state, so a disabled control counts as
        ' unanswered and clears the deroga.
        If Me.Checked Is Nothing Then
            Me.SettaDeroga(String.Empty)
        Else
            Select Case Me.CondizioneDeroga
                Case CONDIZIONE_DEROGA.OnTrue
                    If Me.Checked.Value Then Me.MostraDeroghe() Else Me.NascondiDeroghe()
                Case CONDIZIONE_DEROGA.OnFalse
                    If Not Me.Checked.Value Then Me.MostraDeroghe() Else Me.NascondiDeroghe()
            End Select
        End If
        RaiseEvent CheckedChanged(Me, EventArgs.Empty)
    End Sub
End Class
