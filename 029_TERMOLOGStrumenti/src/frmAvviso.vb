''' <summary>
''' Notice dialog that shows the given text centred on its parent and closes with OK; NonMostrare
''' exposes the checkbox so callers can preset it and read it after closing.
''' </summary>
Public Class frmAvviso


    Public Property NonMostrare() As Boolean
        Get
            Return chkNonMostrare.Checked
        End Get
        Set(ByVal value As Boolean)
            chkNonMostrare.Checked = value
        End Set
    End Property

    Public Sub New(ByVal testo As String)
        InitializeComponent()
        LabelX1.Text = testo
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' Setting DialogResult before Close is what ShowDialog returns to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class
