' Stand-in for devDept.Eyeshot.ProgressBar: the progress bar a model shows while it works; keeps its value and text.
Imports System.Drawing

Namespace devDept.Eyeshot
    Public Class ProgressBar
        Public Enum styleType
            Circular
            Linear
            Both
        End Enum

        Public Property Style As styleType
        Public Property Value As Integer
        Public Property Text As String
        Public Property Visible As Boolean
        Public Property CancelButton As CancelToolBarButton

        Public Sub New(style As styleType, value As Integer, text As String, textColor As Color, backColor As Color, barColor As Color, lineWeight As Double, visible As Boolean, cancelButton As CancelToolBarButton, showText As Boolean)
            Me.Style = style
            Me.Value = value
            Me.Text = text
            Me.Visible = visible
            Me.CancelButton = cancelButton
        End Sub
    End Class
End Namespace
