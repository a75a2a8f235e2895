' Shows a progress bar running from 0 to 100 with a text label. Callers can reach both controls
' and change the label text with an immediate repaint. On load, the form centres itself over its
' owner, or over the screen if it has none.
Namespace TERMOLOG.RetiGas
Public Class frmProgressBar

    Public Property ProgressBar() As ProgressBar
        Get
            Return prgBar
        End Get
        Set(ByVal value As ProgressBar)
            prgBar = value
        End Set
    End Property
    Public Property Label() As Label
        Get
            Return prgLabel
        End Get
        Set(ByVal value As Label)
            prgLabel = value
        End Set
    End Property
    Public WriteOnly Property UpdateLabel() As String
        Set(ByVal lbl As String)
            prgLabel.Text = lbl
            ' Repaints right away so the new text shows even while the caller's long-running loop
            ' keeps window messages from being processed.
            Me.Update()
        End Set
    End Property
    Public Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        prgBar.Minimum = 0
        ' Callers set Value as a percentage.
        prgBar.Maximum = 100
        prgBar.Value = 0
    End Sub

    Private Sub frmProgressBar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.Owner Is Nothing Then
            CentraForm(Owner.Width, Owner.Height, Owner.Location)
        Else
            Me.StartPosition = FormStartPosition.CenterScreen
        End If
    End Sub

    Private Sub CentraForm(ByVal ParentWidth As Single, ByVal ParentHeight As Single, ByVal ParentPadding As Point)
        Dim padding As Point = ParentPadding
        ' The position is the owner's top-left corner plus half the size difference; for example,
        ' an 800x600 owner at (100,50) and a 300x100 form give (350,300).
        Me.Location = New Point(CInt((ParentWidth / 2 - Me.Width / 2) + padding.X), CInt((ParentHeight / 2 - Me.Height / 2) + padding.Y))
    End Sub
End Class
End Namespace
