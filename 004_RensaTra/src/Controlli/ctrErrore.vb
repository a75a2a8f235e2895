' Shows a single error message, with an optional warning icon and an optional link. Both
' constructors build the layout, set the icon and its visibility, and then go through SettaErrore.
' The string overload wraps the text in a clErrore. The clErrore overload writes the label, stores
' the object in Tag and shows the link only when it has text.
Imports DevComponents.DotNetBar
Imports System.ComponentModel

Namespace Controlli
Public Class ctrErrore
    Public Sub New(ByVal errore As String, ByVal mostraicone As Boolean)
        MyBase.New()
        Me.InitializeComponent()
        Me.PicWarning.Image = My.Resources.Resources.warning_16
        Me.PicWarning.Visible = mostraicone

        Me.SettaErrore(errore)
    End Sub
    Public Sub New(ByVal errore As Classi.clErrore, ByVal mostraicone As Boolean)
        MyBase.New()
        Me.InitializeComponent()
        Me.PicWarning.Image = My.Resources.Resources.warning_16
        Me.PicWarning.Visible = mostraicone

        Me.SettaErrore(errore)
    End Sub

    Public ReadOnly Property Errore As Classi.clErrore
        Get
            ' Returns whatever SettaErrore last stored in Tag, or Nothing if no error has been set
            ' yet.
            Return Me.Tag
        End Get
    End Property

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        Me.AutoSize = True
        Me.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
    End Sub

    Public Sub SettaErrore(ByVal errore As String)
        Dim nErrore As New Classi.clErrore(errore)
        SettaErrore(nErrore)
    End Sub
    Public Sub SettaErrore(ByVal errore As Classi.clErrore)
        ' A Nothing error returns early, so the label, Tag and link keep their previous values.
        If (errore Is Nothing) Then Exit Sub

        Me.lblErrore.Text = errore.ToString
        Tag = errore

        Me.LinkErrore.Text = errore.Link
        Me.LinkErrore.Visible = (Not String.IsNullOrEmpty(errore.Link))
    End Sub

    Private Sub LinkErrore_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkErrore.LinkClicked
        ' A link click is raised as the control's own Click, so a container needs only one handler
        ' for both.
        Me.OnClick(EventArgs.Empty)
    End Sub
End Class
End Namespace
