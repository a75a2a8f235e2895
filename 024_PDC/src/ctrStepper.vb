''' <summary>
''' Keeps a row of step controls in Panel1 where only the clicked step stays selected, and tells
''' listeners through GoToStep. A user click clears every step, selects the sender and raises
''' GoToStep. Setting nStep runs the same click handler with noEvento raised, so changes made in
''' code select a step without raising the event. The title and subtitle labels are centred again
''' whenever their text changes or the control is resized.
''' </summary>
Public Class ctrStepper

    Public Delegate Sub GoToStepEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Event GoToStep As GoToStepEventHandler

    ''' <summary>
    ''' True only while the nStep setter runs, so the shared click handler skips raising GoToStep.
    ''' </summary>
    Private noEvento As Boolean

    Public Property Titolo As String
        Get
            Return Me.lblTitolo.Text
        End Get
        Set(value As String)
            Me.lblTitolo.Text = value
            Sistema()
        End Set
    End Property

    Public Property SottoTitolo As String
        Get
            Return Me.lblSottoTitolo.Text
        End Get
        Set(value As String)
            Me.lblSottoTitolo.Text = value
            Sistema()
        End Set
    End Property

    Public Property nStep As Integer
        Get
            'cerco il selezionato
            For i As Integer = 0 To Me.Panel1.Controls.Count - 1
                ' Returns the nStep of the first selected step found, or 0 when none is selected.
                Dim ctrS As ctrStep = Me.Panel1.Controls(i)
                If ctrS.selezionato Then
                    Return ctrS.nStep
                End If
            Next
            Return 0
        End Get
        Set(value As Integer)
            noEvento = True
            ' Values 1 to 7 pick the matching step control, and any other value, such as 0 or 9,
            ' selects the first step.
            Select Case True
                Case value = 1
                    CtrStep1_Click(Me.CtrStep1, New System.EventArgs)
                Case value = 2
                    CtrStep1_Click(Me.CtrStep2, New System.EventArgs)
                Case value = 3
                    CtrStep1_Click(Me.CtrStep3, New System.EventArgs)
                Case value = 4
                    CtrStep1_Click(Me.CtrStep4, New System.EventArgs)
                Case value = 5
                    CtrStep1_Click(Me.CtrStep5, New System.EventArgs)
                Case value = 6
                    CtrStep1_Click(Me.CtrStep6, New System.EventArgs)
                Case value = 7
                    CtrStep1_Click(Me.CtrStep7, New System.EventArgs)
                Case Else
                    CtrStep1_Click(Me.CtrStep1, New System.EventArgs)
            End Select
            ' Each step is repainted so that its selection shows.
            For i As Integer = 0 To Me.Panel1.Controls.Count - 1
                Dim ctrS As ctrStep = Me.Panel1.Controls(i)
                ctrS.Invalidate()
            Next
            noEvento = False
        End Set
    End Property

    Public Sub Reset()
        On Error Resume Next
        ' This goes through the nStep setter, so Reset raises no GoToStep event.
        Me.nStep = 1
        For i As Integer = 0 To Me.Panel1.Controls.Count - 1
            Dim ctrS As ctrStep = Me.Panel1.Controls(i)
            ctrS.Invalidate()
        Next
    End Sub

    Private Sub CtrStep1_Click(sender As Object, e As EventArgs) Handles CtrStep4.Click, CtrStep7.Click, CtrStep2.Click, CtrStep3.Click, CtrStep1.Click, CtrStep6.Click, CtrStep5.Click
        On Error Resume Next
        For i As Integer = 0 To Me.Panel1.Controls.Count - 1
            Dim ctrS As ctrStep = Me.Panel1.Controls(i)
            ctrS.selezionato = False
        Next
        ' Clearing every step first leaves only the clicked step selected.
        DirectCast(sender, ctrStep).selezionato = True
        If Not noEvento Then
            ' The sender argument is the step number as text, such as "3", not the step control
            ' itself.
            RaiseEvent GoToStep(DirectCast(sender, ctrStep).nStep.ToString, New EventArgs)
        End If
        Me.Panel1.Invalidate()
    End Sub

    Private Sub Sistema()
        On Error Resume Next
        ' With a width of 300 and a label width of 100, Left becomes 100, which centres the label.
        Me.lblTitolo.Left = (Me.Width - Me.lblTitolo.Width) / 2
        Me.lblSottoTitolo.Left = (Me.Width - Me.lblSottoTitolo.Width) / 2
    End Sub

    ''' <summary>
    ''' A resize changes Width, so both labels are centred again.
    ''' </summary>
    Private Sub ctrStepper_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Sistema()
    End Sub
End Class
